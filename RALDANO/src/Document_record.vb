' Keeps identity documents for an employee or for the company in the document_record table, each
' with a name, number, expiry date, Hijri date, alert days and an optional attached file. The
' owner picked through the radio buttons and combo box drives getdata, which fills DataGridView1
' with that owner's documents and View, Edit and Delete buttons, while all_getdata fills
' DataGridView2 with every active document in scope, coloured by how close it is to expiry. Saving
' goes through saveDocument, which either updates the row named by editingDocId or replaces rows
' with the same owner and number and then inserts through insertWithoutFile or upLoadImageOrFile.
' All queries share one command object whose parameters each method clears first. The
' isLoadingOwners flag silences the owner and radio handlers while code changes those controls
' itself.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Globalization

Public Class Document_record
    ''' <summary>
    ''' One command holder serves every query in the form: each method clears obj.cmd.Parameters
    ''' before adding its own, and results are read from obj.dt or the returned table right after
    ''' gettable, because the next gettable call replaces them.
    ''' </summary>
    Dim obj As New Class1
    ''' <summary>
    ''' Formatting with this culture turns the expiry date into the text shown in hijri_date_txt.
    ''' </summary>
    Dim ar_cultur As CultureInfo = New CultureInfo("ar-sa")
    Dim en_cultur As CultureInfo = New CultureInfo("en-gb")
    Dim doc_owner_name_str As String = ""
    Dim doc_name_str As String = ""
    Dim doc_no_str As String = ""
    Dim expire_str As String = ""
    ''' <summary>
    ''' Loop counter shared by getdata and all_getdata.
    ''' </summary>
    Dim p As Integer
    Dim filepath As String
    ''' <summary>
    ''' While True, the owner combo and radio handlers return at once, so binding the list or
    ''' switching owner in code does not reload DataGridView1 or leave edit mode.
    ''' </summary>
    Dim isLoadingOwners As Boolean = False
    ''' <summary>
    ''' 0 means the next save inserts; a positive value is the Id that saveDocument updates instead.
    ''' </summary>
    Dim editingDocId As Integer = 0
    ''' <summary>
    ''' Id of the row whose attachment downLoadFile opens; 0 falls back to owner and number.
    ''' </summary>
    Dim viewDocId As Integer = 0

    ''' <summary>
    ''' Every SELECT, UPDATE and DELETE in this form appends this filter after AND, so reads and
    ''' writes stay within the current company and branch; the alias, when given, prefixes the
    ''' column names, as getdata and all_getdata do with "dm".
    ''' </summary>
    Private Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    ''' <summary>
    ''' Returns 0 for no selection, for a failed conversion, and while the combo still holds
    ''' DataRowView items. That last case arises between setting DataSource and ValueMember in
    ''' LoadDocumentOwners. Callers treat any value of 0 or below as "no owner".
    ''' </summary>
    Private Function GetSelectedOwnerId() As Integer
        Try
            If doc_owner_name_txt.SelectedValue IsNot Nothing AndAlso TypeOf doc_owner_name_txt.SelectedValue IsNot DataRowView Then
                ' Val reads the leading number of the text, so a value that does not start with
                ' digits also gives 0.
                Return CInt(Val(doc_owner_name_txt.SelectedValue.ToString()))
            End If
        Catch
        End Try
        Return 0
    End Function

    ''' <summary>
    ''' Builds an SQL expression, not a value: the employee code, a dash and the full name, or just
    ''' the full name when the code is empty or NULL. In Arabic mode each Arabic name column falls
    ''' back to its plain counterpart on its own. With alias "e" the result starts "e.[employeeId] +
    ''' ' - ' + ...".
    ''' </summary>
    Private Function GetEmployeeDisplaySql(Optional empAlias As String = "") As String
        Dim ea As String = If(String.IsNullOrEmpty(empAlias), "", empAlias & ".")
        Dim fullName As String
        If inventory_management.ToolStripStatusLabel5.Text = "AR" Then
            fullName = String.Format("LTRIM(RTRIM(ISNULL({0}[fistname_ar], {1}[fistname]) + ' ' + ISNULL({2}[lastname_ar], {3}[lastname])))", ea, ea, ea, ea)
        Else
            fullName = String.Format("LTRIM(RTRIM(ISNULL({0}[fistname], '') + ' ' + ISNULL({1}[lastname], '')))", ea, ea)
        End If
        ' The full-name expression is inserted twice, once in each CASE branch, which is why
        ' fullName is passed as two format arguments.
        Return String.Format("LTRIM(RTRIM(CASE WHEN ISNULL({0}[employeeId], '') <> '' THEN {1}[employeeId] + ' - ' + {2} ELSE {3} END))", ea, ea, fullName, fullName)
    End Function

    ''' <summary>
    ''' tb is always empty when tested, so the dialog always opens on the desktop. With several
    ''' files selected, each pass of the loop overwrites txtFileToUpload, leaving only the last
    ''' chosen path for saveDocument to store.
    ''' </summary>
    Private Sub cmdBrowse1_Click(sender As Object, e As EventArgs) Handles cmdBrowse1.Click
        Dim tb As String = ""
        Dim ofd As New OpenFileDialog

        If tb = "" Then
            tb = System.Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
        End If

        With ofd
            .Title = "Select Your Agreement Pepers"
            .InitialDirectory = tb
            .Multiselect = True

        End With

        If ofd.ShowDialog() = DialogResult.OK Then
            tb = Path.GetDirectoryName(ofd.FileName)

            Dim aryFi As String
            Dim sfile As String

            For Each aryFi In ofd.FileNames
                sfile = aryFi
                Me.txtFileToUpload.Text = sfile
            Next aryFi
        End If
    End Sub
    ''' <summary>
    ''' Checks run in order owner, name, number, and the first missing field gets focus. The owner
    ''' check applies only in employee mode, since company documents store no employee.
    ''' </summary>
    Private Sub addbtn_Click(sender As Object, e As EventArgs) Handles addbtn.Click
        If Employee_rad.Checked AndAlso GetSelectedOwnerId() <= 0 Then
            MessageBox.Show("Document Owner Missing..!!")
            doc_owner_name_txt.Focus()
            Exit Sub
        End If

        If doc_name_comb.Text = "" Then
            MessageBox.Show("Document Name Missing..!!")
            doc_name_comb.Focus()
            Exit Sub
        End If

        If doc_no_txt.Text = "" Then
            MessageBox.Show("Document No Missing..!!")
            doc_no_txt.Focus()
            Exit Sub
        End If


        Dim k As MsgBoxResult = MsgBox(inventory_management.save_msg, MsgBoxStyle.OkCancel)
        If k = MsgBoxResult.Ok Then
            ' After saving, DataGridView1 is rebuilt for the still-selected owner before
            ' partial_clear empties the entry fields and leaves edit mode, and then DataGridView2
            ' is refreshed.
            saveDocument()
            DataGridView1.Rows.Clear()
            getdata()
            partial_clear()
            all_getdata()
        End If

    End Sub

    ''' <summary>
    ''' Two modes. When editingDocId is above 0, that row is updated in place, and its stored file
    ''' is kept unless a new path was chosen. Otherwise any rows in scope with the same owner and
    ''' number are deleted and a fresh row is inserted. For example, saving number A1 for employee 5
    ''' twice leaves one row.
    ''' </summary>
    Public Sub saveDocument()
        Try
            Dim isCompany As Boolean = company_rad.Checked
            Dim empId As Integer = If(isCompany, 0, GetSelectedOwnerId())
            ' Guards direct calls: addbtn already checks the owner, but saveDocument is public.
            If Not isCompany AndAlso empId <= 0 Then Return
            ' Company documents store NULL in employee_id; the lookups elsewhere match them as 0
            ' through ISNULL.
            Dim empIdParam As Object = If(isCompany, DBNull.Value, CType(empId, Object))
            Dim selectedPath As String = LTrim(RTrim(txtFileToUpload.Text))

            If editingDocId > 0 Then
                If String.IsNullOrEmpty(selectedPath) Then
                    Dim updSql As String = "UPDATE [document_record] " & _
                               "SET [employee_id] = @employee_id, [document_name] = @doc_name, [number] = @doc_no, [expire] = @expire, " & _
                               "[alert_days] = @alert_days, [hijri_date] = @hijri_date, [username] = @username, [editeddate] = GETDATE() " & _
                               "WHERE [Id] = @id AND " & GetCompanyBranchFilter("")
                    obj.cmd.Parameters.Clear()
                    obj.cmd.Parameters.AddWithValue("@id", editingDocId)
                    obj.cmd.Parameters.AddWithValue("@employee_id", empIdParam)
                    obj.cmd.Parameters.AddWithValue("@doc_name", doc_name_comb.Text.Trim())
                    obj.cmd.Parameters.AddWithValue("@doc_no", doc_no_txt.Text.Trim())
                    obj.cmd.Parameters.AddWithValue("@expire", expire_date_picker.Value.ToString("yyyy-MM-dd", System.Globalization.CultureInfo.InvariantCulture))
                    obj.cmd.Parameters.AddWithValue("@alert_days", alert_days_txt.Text.Trim())
                    obj.cmd.Parameters.AddWithValue("@hijri_date", hijri_date_txt.Text.Trim())
                    obj.cmd.Parameters.AddWithValue("@username", Val(Class_sharedData.UserId))
                    obj.execon(updSql)
                Else
                    Dim fileData As Byte() = ReadFile(selectedPath)
                    Dim fileName As String = System.IO.Path.GetFileName(selectedPath)
                    Dim fileExt As String = System.IO.Path.GetExtension(selectedPath)
                    Dim updSql As String = "UPDATE [document_record] " & _
                               "SET [employee_id] = @employee_id, [document_name] = @doc_name, [number] = @doc_no, [expire] = @expire, " & _
                               "[FileName] = @FileName, [ImageData] = @ImageData, [FileType] = @FileType, " & _
                               "[alert_days] = @alert_days, [hijri_date] = @hijri_date, [username] = @username, [editeddate] = GETDATE() " & _
                               "WHERE [Id] = @id AND " & GetCompanyBranchFilter("")
                    obj.cmd.Parameters.Clear()
                    obj.cmd.Parameters.AddWithValue("@id", editingDocId)
                    obj.cmd.Parameters.AddWithValue("@employee_id", empIdParam)
                    obj.cmd.Parameters.AddWithValue("@doc_name", doc_name_comb.Text.Trim())
                    obj.cmd.Parameters.AddWithValue("@doc_no", doc_no_txt.Text.Trim())
                    obj.cmd.Parameters.AddWithValue("@expire", expire_date_picker.Value.ToString("yyyy-MM-dd", System.Globalization.CultureInfo.InvariantCulture))
                    obj.cmd.Parameters.AddWithValue("@FileName", fileName)
                    obj.cmd.Parameters.Add("@ImageData", SqlDbType.Image).Value = If(fileData Is Nothing, DBNull.Value, CType(fileData, Object))
                    obj.cmd.Parameters.AddWithValue("@FileType", fileExt)
                    obj.cmd.Parameters.AddWithValue("@alert_days", alert_days_txt.Text.Trim())
                    obj.cmd.Parameters.AddWithValue("@hijri_date", hijri_date_txt.Text.Trim())
                    obj.cmd.Parameters.AddWithValue("@username", Val(Class_sharedData.UserId))
                    obj.execon(updSql)
                End If
                ' Reset only after a successful update; if execon throws, control jumps to Catch
                ' with the Id still set, so the next save updates the same row again.
                editingDocId = 0
                Exit Sub
            End If

            ' The chosen file is read first, so an unreadable file leaves the existing row in place.
            If Not String.IsNullOrEmpty(selectedPath) Then ReadFile(selectedPath)
            obj.cmd.Parameters.Clear()
            ' For company documents empId is 0 here, which matches rows whose employee_id is NULL
            ' through ISNULL.
            obj.cmd.Parameters.AddWithValue("@employee_id", empId)
            obj.cmd.Parameters.AddWithValue("@doc_no", doc_no_txt.Text.Trim())
            obj.gettable("SELECT [Id] FROM [document_record] WHERE ISNULL([employee_id], 0) = @employee_id AND [number] = @doc_no AND " & GetCompanyBranchFilter(""))
            ' The SELECT only decides whether the DELETE runs; every row with this owner and
            ' number in scope is removed, not just the first.
            If obj.dt.Rows.Count > 0 Then
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@employee_id", empId)
                obj.cmd.Parameters.AddWithValue("@doc_no", doc_no_txt.Text.Trim())
                obj.execon("DELETE FROM [document_record] WHERE ISNULL([employee_id], 0) = @employee_id AND [number] = @doc_no AND " & GetCompanyBranchFilter(""))
            End If
            If String.IsNullOrEmpty(selectedPath) Then
                insertWithoutFile()
            Else
                Dim fileExt As String = System.IO.Path.GetExtension(selectedPath)
                upLoadImageOrFile(selectedPath, fileExt)
            End If

        Catch ex As Exception
            ' All failures, including an unreadable file from ReadFile, end here as a message box,
            ' and the grid refresh in addbtn still runs afterwards.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Inserts a new row carrying the file bytes, name and extension, with status 1 and the current
    ''' company, branch and user. It has no Try of its own, so its errors surface in saveDocument's
    ''' handler.
    ''' </summary>
    Private Sub upLoadImageOrFile(ByVal sFilePath As String, ByVal sFileType As String)
        Dim empIdParam As Object = If(company_rad.Checked, CType(DBNull.Value, Object), CType(GetSelectedOwnerId(), Object))
        Dim fileData As Byte() = ReadFile(sFilePath)
        Dim fileName As String = System.IO.Path.GetFileName(sFilePath)
        ' expire is stored as yyyy-MM-dd text formatted with the invariant culture, which is the
        ' first style all_getdata tries when it converts the column back to a date.
        Dim sSave_str As String = "INSERT INTO [document_record] ([company], [branch], [employee_id], [document_name], [number], [expire], [FileName], [ImageData], [FileType], [alert_days], [hijri_date], [status], [username], [editeddate], [date]) VALUES (@company, @branch, @employee_id, @doc_name, @doc_number, @expire, @FileName, @ImageData, @FileType, @alert_days, @hijri_date, @status, @username, GETDATE(), GETDATE())"
        obj.cmd.Parameters.Clear()
        obj.cmd.Parameters.AddWithValue("@company", Val(Class_sharedData.company_id))
        obj.cmd.Parameters.AddWithValue("@branch", Val(Class_sharedData.branch_id))
        obj.cmd.Parameters.AddWithValue("@employee_id", empIdParam)
        obj.cmd.Parameters.AddWithValue("@doc_name", doc_name_comb.Text.Trim())
        obj.cmd.Parameters.AddWithValue("@doc_number", doc_no_txt.Text.Trim())
        obj.cmd.Parameters.AddWithValue("@expire", expire_date_picker.Value.ToString("yyyy-MM-dd", System.Globalization.CultureInfo.InvariantCulture))
        obj.cmd.Parameters.AddWithValue("@FileName", fileName)
        ' The bytes go in as an explicitly typed Image parameter rather than through AddWithValue,
        ' and a Nothing result becomes DBNull.
        obj.cmd.Parameters.Add("@ImageData", SqlDbType.Image).Value = If(fileData Is Nothing, CType(DBNull.Value, Object), CType(fileData, Object))
        obj.cmd.Parameters.AddWithValue("@FileType", sFileType)
        obj.cmd.Parameters.AddWithValue("@alert_days", alert_days_txt.Text.Trim())
        obj.cmd.Parameters.AddWithValue("@hijri_date", hijri_date_txt.Text.Trim())
        obj.cmd.Parameters.AddWithValue("@status", 1)
        obj.cmd.Parameters.AddWithValue("@username", Val(Class_sharedData.UserId))
        obj.execon(sSave_str)

    End Sub

    ''' <summary>
    ''' Same insert as upLoadImageOrFile minus the three file columns, so those columns take
    ''' whatever the table gives them. Errors are shown here and do not reach saveDocument.
    ''' </summary>
    Public Sub insertWithoutFile()
        Try
            Dim empIdParam As Object = If(company_rad.Checked, CType(DBNull.Value, Object), CType(GetSelectedOwnerId(), Object))
            Dim sSave_str As String = "INSERT INTO [document_record] ([company], [branch], [employee_id], [document_name], [number], [expire], [alert_days], [hijri_date], [status], [username], [editeddate], [date]) VALUES (@company, @branch, @employee_id, @doc_name, @doc_no, @expire, @alert_days, @hijri_date, @status, @username, GETDATE(), GETDATE())"
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@company", Val(Class_sharedData.company_id))
            obj.cmd.Parameters.AddWithValue("@branch", Val(Class_sharedData.branch_id))
            obj.cmd.Parameters.AddWithValue("@employee_id", empIdParam)
            obj.cmd.Parameters.AddWithValue("@doc_name", doc_name_comb.Text.Trim())
            obj.cmd.Parameters.AddWithValue("@doc_no", doc_no_txt.Text.Trim())
            obj.cmd.Parameters.AddWithValue("@expire", expire_date_picker.Value.ToString("yyyy-MM-dd", System.Globalization.CultureInfo.InvariantCulture))
            obj.cmd.Parameters.AddWithValue("@alert_days", alert_days_txt.Text.Trim())
            obj.cmd.Parameters.AddWithValue("@hijri_date", hijri_date_txt.Text.Trim())
            obj.cmd.Parameters.AddWithValue("@status", 1)
            obj.cmd.Parameters.AddWithValue("@username", Val(Class_sharedData.UserId))
            obj.execon(sSave_str)

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Applies the shared colour settings from inventory_management to both grids. DataGridView2
    ''' uses a fixed WhiteSmoke selection background instead of the shared one.
    ''' </summary>
    Private Sub colors()
        'Start style gride 1

        DataGridView1.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.EnableResizing
        DataGridView1.ColumnHeadersHeight = 30

        DataGridView1.EnableHeadersVisualStyles = False

        DataGridView1.AlternatingRowsDefaultCellStyle.BackColor = inventory_management.grid_alter_back_color
        DataGridView1.AlternatingRowsDefaultCellStyle.ForeColor = inventory_management.grid_alter_font_color

        DataGridView1.RowsDefaultCellStyle.BackColor = inventory_management.grid_default_back_color
        DataGridView1.RowsDefaultCellStyle.ForeColor = inventory_management.grid_default_font_color

        DataGridView1.RowsDefaultCellStyle.SelectionBackColor = inventory_management.grid_sel_back_color
        DataGridView1.AlternatingRowsDefaultCellStyle.SelectionBackColor = inventory_management.grid_sel_back_color

        DataGridView1.RowsDefaultCellStyle.SelectionForeColor = inventory_management.grid_alter_font_color
        DataGridView1.AlternatingRowsDefaultCellStyle.SelectionForeColor = inventory_management.grid_alter_font_color

        DataGridView1.RowTemplate.Height = inventory_management.grid_row_height
        'End style gride 1

        'Start style gride 2

        DataGridView2.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.EnableResizing
        DataGridView2.ColumnHeadersHeight = 30

        DataGridView2.EnableHeadersVisualStyles = False

        DataGridView2.AlternatingRowsDefaultCellStyle.BackColor = inventory_management.grid_alter_back_color
        DataGridView2.AlternatingRowsDefaultCellStyle.ForeColor = inventory_management.grid_alter_font_color

        DataGridView2.RowsDefaultCellStyle.BackColor = inventory_management.grid_default_back_color
        DataGridView2.RowsDefaultCellStyle.ForeColor = inventory_management.grid_default_font_color

        DataGridView2.RowsDefaultCellStyle.SelectionBackColor = Color.WhiteSmoke
        DataGridView2.AlternatingRowsDefaultCellStyle.SelectionBackColor = Color.WhiteSmoke

        DataGridView2.RowsDefaultCellStyle.SelectionForeColor = inventory_management.grid_alter_font_color
        DataGridView2.AlternatingRowsDefaultCellStyle.SelectionForeColor = inventory_management.grid_alter_font_color

        DataGridView2.RowTemplate.Height = inventory_management.grid_row_height
        'End style gride 2
    End Sub

    ''' <summary>
    ''' Leaves edit mode and empties the per-document fields but keeps the owner, alert days and the
    ''' owner type. Setting the picker value, when it changes, runs expire_date_picker_ValueChanged
    ''' and so rewrites hijri_date_txt.
    ''' </summary>
    Private Sub partial_clear()
        editingDocId = 0
        ClassFormControls.ApplyDateFormat(expire_date_picker, "date")
        expire_date_picker.Value = Date.Now
        doc_name_comb.Text = ""
        doc_no_txt.Text = ""
        txtFileToUpload.Text = ""
    End Sub

    ''' <summary>
    ''' Order matters: the button columns must exist before any grid fill, and the owner list is
    ''' bound under isLoadingOwners. DataGridView1 is filled at load only in company mode, because
    ''' employee mode has no owner selected yet.
    ''' </summary>
    Private Sub Document_record_Load(sender As Object, e As EventArgs) Handles MyBase.Load


        partial_clear()
        EnsureActionButtonColumns()
        LoadDocumentOwners()
        doc_owner_name_txt.Enabled = Employee_rad.Checked
        colors()
        If company_rad.Checked Then getdata()
        all_getdata()
    End Sub

    ''' <summary>
    ''' Safe to call repeatedly: each button column is created only when missing, and getdata calls
    ''' this before every fill.
    ''' </summary>
    Private Sub EnsureActionButtonColumns()
        If DataGridView1.Columns.Contains("Column5") Then DataGridView1.Columns("Column5").Visible = False
        If DataGridView1.Columns.Contains("Column6") Then DataGridView1.Columns("Column6").Visible = False
        Dim isArabic As Boolean = (inventory_management.ToolStripStatusLabel5.Text = "AR")
        If Not DataGridView1.Columns.Contains("btnView") Then
            Dim btnViewColumn As New DataGridViewButtonColumn()
            btnViewColumn.Name = "btnView"
            btnViewColumn.HeaderText = If(isArabic, "عرض", "View")
            btnViewColumn.FlatStyle = FlatStyle.Flat
            btnViewColumn.UseColumnTextForButtonValue = False
            btnViewColumn.Width = 75
            DataGridView1.Columns.Add(btnViewColumn)
        End If
        If Not DataGridView1.Columns.Contains("btnEdit") Then
            Dim btnEditColumn As New DataGridViewButtonColumn()
            btnEditColumn.Name = "btnEdit"
            btnEditColumn.HeaderText = If(isArabic, "تعديل", "Edit")
            btnEditColumn.FlatStyle = FlatStyle.Flat
            btnEditColumn.UseColumnTextForButtonValue = False
            btnEditColumn.Width = 65
            DataGridView1.Columns.Add(btnEditColumn)
        End If
        If Not DataGridView1.Columns.Contains("btnDelete") Then
            Dim btnDeleteColumn As New DataGridViewButtonColumn()
            btnDeleteColumn.Name = "btnDelete"
            btnDeleteColumn.HeaderText = If(isArabic, "حذف", "Delete")
            btnDeleteColumn.FlatStyle = FlatStyle.Flat
            btnDeleteColumn.UseColumnTextForButtonValue = False
            btnDeleteColumn.Width = 70
            DataGridView1.Columns.Add(btnDeleteColumn)
        End If
        ' Display order is reset on every call so the three buttons always appear as the last
        ' three columns, in View, Edit, Delete order, whatever the designer order.
        DataGridView1.Columns("btnView").DisplayIndex = DataGridView1.Columns.Count - 3
        DataGridView1.Columns("btnEdit").DisplayIndex = DataGridView1.Columns.Count - 2
        DataGridView1.Columns("btnDelete").DisplayIndex = DataGridView1.Columns.Count - 1
    End Sub

    ''' <summary>
    ''' Colours only real button cells. getdata swaps the View cell for a text cell on rows without
    ''' a file, so those cells skip styling.
    ''' </summary>
    Private Sub DataGridView1_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles DataGridView1.CellFormatting
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return
        Dim row As DataGridViewRow = DataGridView1.Rows(e.RowIndex)
        Dim cell As DataGridViewCell = row.Cells(e.ColumnIndex)
        If Not TypeOf cell Is DataGridViewButtonCell Then Return
        Dim colName As String = DataGridView1.Columns(e.ColumnIndex).Name
        If colName = "btnView" Then
            e.CellStyle.BackColor = Color.FromArgb(0, 150, 136)
            e.CellStyle.ForeColor = Color.White
            e.CellStyle.Font = New Font("Arial", 9.5F, FontStyle.Bold)
        ElseIf colName = "btnEdit" Then
            e.CellStyle.BackColor = Color.FromArgb(100, 88, 255)
            e.CellStyle.ForeColor = Color.White
            e.CellStyle.Font = New Font("Arial", 9.5F, FontStyle.Bold)
        ElseIf colName = "btnDelete" Then
            e.CellStyle.BackColor = Color.FromArgb(255, 87, 34)
            e.CellStyle.ForeColor = Color.White
            e.CellStyle.Font = New Font("Arial", 9.5F, FontStyle.Bold)
        End If
    End Sub

    ''' <summary>
    ''' Loads active employees (status NULL or 1) in scope, ordered by employee code, showing the
    ''' expression from GetEmployeeDisplaySql and keeping [Id] as the value.
    ''' </summary>
    Private Sub LoadDocumentOwners()
        isLoadingOwners = True
        Try
            obj.cmd.Parameters.Clear()
            Dim nameExpr As String = GetEmployeeDisplaySql("")
            Dim sql As String = "SELECT [Id], " & nameExpr & " AS [EmpDisplay] FROM [employee_master] WHERE ISNULL([status], 1) = 1 AND " & GetCompanyBranchFilter("") & " ORDER BY [employeeId] ASC"
            Dim dt As DataTable = obj.gettable(sql)
            doc_owner_name_txt.DataSource = dt
            doc_owner_name_txt.DisplayMember = "EmpDisplay"
            doc_owner_name_txt.ValueMember = "Id"
            ' No owner is preselected, so GetSelectedOwnerId returns 0 until the user picks one.
            doc_owner_name_txt.SelectedIndex = -1
        Finally
            isLoadingOwners = False
        End Try
    End Sub

    ''' <summary>
    ''' Walks the input one character at a time. For each Unicode decimal digit it adds the digit's
    ''' value to the second byte of a two-byte UTF-8 sequence and decodes it, appending the first
    ''' decoded character. Every other character, such as the slashes in a date, is copied
    ''' unchanged.
    ''' </summary>
    Public Function TranslateNumerals(sIn As String) As String
        Dim utf8 As System.Text.UTF8Encoding = New System.Text.UTF8Encoding()
        'Create a new decoder.
        Dim encode As System.Text.Decoder = utf8.GetDecoder()

        Dim sb = New System.Text.StringBuilder()
        Dim charBuffer As Char() = New Char(1) {}
        Dim unicodeBytes As Byte() = New [Byte](1) {&HD9, &HA0}
        ' this points to the arabic 'zero'  
        Dim unicodeString As Char() = sIn.ToCharArray()

        For Each c As Char In unicodeString
            Dim number As Boolean = Char.IsDigit(c)
            Dim value As Double = Char.GetNumericValue(c)

            If number Then
                Dim ch As Integer = CInt(value)
                ' this calculates the offset starting from zero ('0' in the arabic string is '0660')
                unicodeBytes(1) = CType(&HA0 + ch, Byte)
                ' get the character for the unicode byte
                encode.GetChars(unicodeBytes, 0, 2, charBuffer, 0)
                sb.Append(charBuffer(0))
            Else
                sb.Append(c)
            End If
        Next

        Return sb.ToString()
    End Function

    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' ReadAllBytes throws for a missing or locked file; callers rely on saveDocument's Catch to
    ''' report it.
    ''' </summary>
    Private Function ReadFile(ByVal sPath As String) As Byte()

        Return System.IO.File.ReadAllBytes(sPath)

    End Function
    Sub New()
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        Application.EnableVisualStyles()


    End Sub
    ''' <summary>
    ''' Rebuilds DataGridView1 for the selected employee, or for company-level rows (employee_id
    ''' NULL or 0) in company mode, newest Id first. It returns with an empty grid in employee mode
    ''' when no owner is picked.
    ''' </summary>
    Private Sub getdata()
        EnsureActionButtonColumns()
        Dim isCompany As Boolean = company_rad.Checked
        Dim empCandidate As Integer = If(isCompany, 0, GetSelectedOwnerId())
        DataGridView1.Rows.Clear()
        If Not isCompany AndAlso empCandidate <= 0 Then Return
        Dim isAr As Boolean = inventory_management.ToolStripStatusLabel5.Text = "AR"
        Dim viewTxt As String = If(isAr, "عرض", "View")
        Dim editTxt As String = If(isAr, "تعديل", "Edit")
        Dim deleteTxt As String = If(isAr, "حذف", "Delete")
        Dim companyLabel As String = If(isAr, "الشركة", "Company")
        Dim nameExpr As String = GetEmployeeDisplaySql("e")
        obj.cmd.Parameters.Clear()
        obj.cmd.Parameters.AddWithValue("@employee_id", empCandidate)
        obj.cmd.Parameters.AddWithValue("@company_label", companyLabel)
        obj.gettable("SELECT dm.[Id], ISNULL(dm.[employee_id], 0) AS [employee_id], " & _
                           "CASE WHEN ISNULL(dm.[employee_id], 0) <= 0 THEN @company_label ELSE ISNULL(" & nameExpr & ", CAST(dm.[employee_id] AS NVARCHAR(50))) END AS [owner_name], " & _
                           "dm.[document_name], dm.[number], dm.[expire], dm.[hijri_date], " & _
                           "ISNULL(dm.[FileName], '') AS [FileName], ISNULL(dm.[FileType], '') AS [FileType] " & _
                           "FROM [document_record] dm LEFT JOIN [employee_master] e ON dm.[employee_id] = e.[Id] " & _
                           "WHERE ISNULL(dm.[employee_id], 0) = @employee_id AND ISNULL(dm.[status], 1) = 1 AND " & GetCompanyBranchFilter("dm") & _
                           " ORDER BY dm.[Id] DESC")
        If obj.dt.Rows.Count > 0 Then
            For p = 0 To obj.dt.Rows.Count - 1
                Dim docId As Integer = CInt(Val(obj.dt.Rows(p)("Id").ToString()))
                Dim empId As Integer = CInt(Val(obj.dt.Rows(p)("employee_id").ToString()))
                Dim fname As String = obj.dt.Rows(p)("FileName").ToString().Trim()
                ' Values are positional: indexes 2, 5 and 6 (number, file name, file type) are
                ' read back by DataGridView1_CellContentClick. "ViewFile" and "X" land at indexes
                ' 7 and 8, which that handler treats as view and delete.
                Dim rowIdx As Integer = DataGridView1.Rows.Add(obj.dt.Rows(p)("owner_name").ToString(), _
                                                         obj.dt.Rows(p)("document_name").ToString(), _
                                                         obj.dt.Rows(p)("number").ToString(), _
                                                         obj.dt.Rows(p)("expire").ToString(), _
                                                         obj.dt.Rows(p)("hijri_date").ToString(), _
                                                         fname, _
                                                         obj.dt.Rows(p)("FileType").ToString(), _
                                                         "ViewFile", _
                                                         "X", _
                                                         If(String.IsNullOrEmpty(fname), "", viewTxt), _
                                                         editTxt, _
                                                         deleteTxt)
                ' The Tag keeps the row Id and owner, so clicks can act on the exact record
                ' instead of matching owner and number.
                DataGridView1.Rows(rowIdx).Tag = New Integer() {docId, empId}
                If String.IsNullOrEmpty(fname) AndAlso DataGridView1.Columns.Contains("btnView") Then
                    ' Replacing the button cell with an empty text cell leaves nothing to click on
                    ' rows with no stored file.
                    DataGridView1.Rows(rowIdx).Cells("btnView") = New DataGridViewTextBoxCell() With {.Value = ""}
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Acts on the clicked row using its Tag. View opens the stored file, Delete removes the record
    ''' and the grid row, and Edit copies the record into the entry fields and sets editingDocId so
    ''' the next save updates it.
    ''' </summary>
    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return
        Try
            Dim meta As Integer() = TryCast(DataGridView1.Rows(e.RowIndex).Tag, Integer())
            Dim docId As Integer = If(meta IsNot Nothing AndAlso meta.Length >= 1, meta(0), 0)
            ' Without a Tag the owner falls back to the combo selection, and docId stays 0, which
            ' sends delete and view down the owner-and-number path.
            Dim employeeId As Integer = If(meta IsNot Nothing AndAlso meta.Length >= 2, meta(1), GetSelectedOwnerId())

            Dim docNo As String = If(DataGridView1.Rows(e.RowIndex).Cells(2).Value, "").ToString().Trim()
            Dim fileName As String = If(DataGridView1.Rows(e.RowIndex).Cells(5).Value, "").ToString().Trim()
            Dim fileExt As String = If(DataGridView1.Rows(e.RowIndex).Cells(6).Value, "").ToString().Trim()

            If e.ColumnIndex = 7 OrElse DataGridView1.Columns(e.ColumnIndex).Name = "btnView" Then
                If String.IsNullOrEmpty(fileName) Then Return
                ' downLoadFile reads this field rather than a parameter, so it must be set before
                ' the call.
                viewDocId = docId
                downLoadFile(employeeId, docNo, fileName, fileExt)
            ElseIf e.ColumnIndex = 8 OrElse DataGridView1.Columns(e.ColumnIndex).Name = "btnDelete" Then
                Dim deleteMessage As String = If(inventory_management.ToolStripStatusLabel5.Text = "AR", "هل تريد حذف هذا الملف", "Do you Want Remove This Document")
                If MsgBox(deleteMessage, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    obj.cmd.Parameters.Clear()
                    If docId > 0 Then
                        obj.cmd.Parameters.AddWithValue("@id", docId)
                        obj.execon("DELETE FROM [document_record] WHERE [Id] = @id AND " & GetCompanyBranchFilter(""))
                    Else
                        obj.cmd.Parameters.AddWithValue("@employee_id", employeeId)
                        obj.cmd.Parameters.AddWithValue("@doc_no", docNo)
                        obj.execon("DELETE FROM [document_record] WHERE ISNULL([employee_id], 0) = @employee_id AND [number] = @doc_no AND " & GetCompanyBranchFilter(""))
                    End If
                    ' Leaves edit mode when the deleted row was the one being edited, so a later
                    ' save inserts instead of updating a missing Id.
                    If editingDocId = docId Then editingDocId = 0
                    ' Only the clicked row is removed rather than rebuilding the grid;
                    ' DataGridView2 is then refreshed from the database.
                    DataGridView1.Rows.RemoveAt(e.RowIndex)
                    all_getdata()
                End If
            ElseIf DataGridView1.Columns(e.ColumnIndex).Name = "btnEdit" Then
                If docId <= 0 Then Return
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@id", docId)
                Dim dtEdit As DataTable = obj.gettable("SELECT TOP 1 [Id], ISNULL([employee_id], 0) AS [employee_id], [document_name], [number], [expire], ISNULL([alert_days], '') AS [alert_days], ISNULL([hijri_date], '') AS [hijri_date] FROM [document_record] WHERE [Id] = @id AND " & GetCompanyBranchFilter(""))
                If dtEdit IsNot Nothing AndAlso dtEdit.Rows.Count > 0 Then
                    Dim r As DataRow = dtEdit.Rows(0)
                    editingDocId = docId
                    Dim empId As Integer = CInt(Val(r("employee_id").ToString()))
                    ' The flag keeps OwnerTypeRadio_CheckedChanged and the combo handler from
                    ' resetting editingDocId or reloading the grid while the radio and owner are
                    ' set in code.
                    isLoadingOwners = True
                    Try
                        If empId <= 0 Then
                            company_rad.Checked = True
                            doc_owner_name_txt.SelectedIndex = -1
                            doc_owner_name_txt.Text = ""
                            doc_owner_name_txt.Enabled = False
                        Else
                            Employee_rad.Checked = True
                            doc_owner_name_txt.Enabled = True
                            doc_owner_name_txt.SelectedValue = empId
                        End If
                    Finally
                        isLoadingOwners = False
                    End Try
                    doc_name_comb.Text = r("document_name").ToString()
                    doc_no_txt.Text = r("number").ToString()
                    Dim expireDate As Date
                    ' On a parse failure under the current culture the picker keeps its previous
                    ' date.
                    If Date.TryParse(r("expire").ToString(), expireDate) Then
                        expire_date_picker.Value = expireDate
                    End If
                    ' These run after the picker update, so the stored Hijri text replaces
                    ' whatever ValueChanged just computed.
                    alert_days_txt.Text = r("alert_days").ToString()
                    hijri_date_txt.Text = r("hijri_date").ToString()
                    ' An empty path makes saveDocument keep the stored attachment.
                    txtFileToUpload.Text = ""
                    doc_name_comb.Focus()
                End If

            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The file is found by the row Id when known, otherwise by owner and number, and the first
    ''' matching row in scope is used.
    ''' </summary>
    Private Sub downLoadFile(ByVal docOwnerId As Integer, ByVal docNo As String, ByVal sFileName As String, ByVal sFileExtension As String)
        Try

            obj.cmd.Parameters.Clear()
            Dim dt1 As DataTable
            ' viewDocId is not cleared after use; the value set by the last grid View click stays
            ' until the next one.
            If viewDocId > 0 Then
                obj.cmd.Parameters.AddWithValue("@id", viewDocId)
                dt1 = obj.gettable("SELECT TOP 1 [ImageData] FROM [document_record] WHERE [Id] = @id AND " & GetCompanyBranchFilter(""))
            Else
                obj.cmd.Parameters.AddWithValue("@employee_id", docOwnerId)
                obj.cmd.Parameters.AddWithValue("@doc_no", docNo)
                dt1 = obj.gettable("SELECT TOP 1 [ImageData] FROM [document_record] WHERE ISNULL([employee_id], 0) = @employee_id AND [number] = @doc_no AND " & GetCompanyBranchFilter(""))
            End If
            ' A missing row and a NULL ImageData give the same message; a zero-length array passes
            ' this check and then opens nothing.
            If dt1 Is Nothing OrElse dt1.Rows.Count = 0 OrElse IsDBNull(dt1.Rows(0)("ImageData")) Then
                MessageBox.Show("No file data found.")
                Return
            End If
            Dim fileData As Byte() = CType(dt1.Rows(0)("ImageData"), Byte())
            If fileData IsNot Nothing AndAlso fileData.Length > 0 Then
                Dim justFileName As String = System.IO.Path.GetFileName(sFileName)
                ' GetFileName drops any directory part of the stored name, so the copy is written
                ' straight into the user's temp folder and replaces an existing file of the same
                ' name.
                Dim tempPath As String = System.IO.Path.Combine(System.IO.Path.GetTempPath(), justFileName)
                System.IO.File.WriteAllBytes(tempPath, fileData)
                ' The written copy is handed to the shell's Open verb through the ShellEx
                ' declaration at the end of the class; its return value is ignored.
                ShellEx(Me.Handle, "Open", tempPath, "", "", 10)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Removes every document of the selected employee, or every company-level document, in scope,
    ''' after one confirmation. The prompt appears only when at least one such row exists.
    ''' </summary>
    Private Sub deletebtn_Click(sender As Object, e As EventArgs) Handles deletebtn.Click
        Dim isCompany As Boolean = company_rad.Checked
        Dim empIdParam As Integer = If(isCompany, 0, GetSelectedOwnerId())
        If Not isCompany AndAlso empIdParam <= 0 Then
            MessageBox.Show("Document Owner Missing..!!")
            doc_owner_name_txt.Focus()
            Exit Sub
        End If
        obj.cmd.Parameters.Clear()
        obj.cmd.Parameters.AddWithValue("@employee_id", empIdParam)
        obj.gettable("SELECT [Id] FROM [document_record] WHERE ISNULL([employee_id], 0) = @employee_id AND " & GetCompanyBranchFilter(""))
        If obj.dt.Rows.Count > 0 Then

            Dim k As MsgBoxResult = MsgBox(inventory_management.del_msg, MsgBoxStyle.OkCancel)
            If k = MsgBoxResult.Ok Then
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@employee_id", empIdParam)
                obj.execon("DELETE FROM [document_record] WHERE ISNULL([employee_id], 0) = @employee_id AND " & GetCompanyBranchFilter(""))
                DataGridView1.Rows.Clear()

                all_getdata()

            End If
        End If
    End Sub

    Private Sub doc_name_comb_KeyDown(sender As Object, e As KeyEventArgs) Handles doc_name_comb.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.ActiveControl = doc_no_txt
        End If
    End Sub

    Private Sub doc_name_comb_SelectedIndexChanged(sender As Object, e As EventArgs) Handles doc_name_comb.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Fills DataGridView2 with every active document in scope, whatever the owner, ordered by
    ''' expiry. Each row is coloured red when expired or due today, yellow when due within 10 days,
    ''' and green otherwise. For example, a date 10 days ahead is yellow and one 11 days ahead is
    ''' green.
    ''' </summary>
    Private Sub all_getdata()
        Dim nowDate As Date = Date.Today
        Dim warningDate As Date = Date.Today.AddDays(10)
        Dim nameExpr As String = GetEmployeeDisplaySql("e")
        Dim noOwnerLabel As String = If(inventory_management.ToolStripStatusLabel5.Text = "AR", "الشركة", "Company")
        obj.cmd.Parameters.Clear()
        obj.cmd.Parameters.AddWithValue("@company_label", noOwnerLabel)
        obj.gettable("SELECT CASE WHEN ISNULL(dm.[employee_id], 0) <= 0 THEN @company_label ELSE ISNULL(" & nameExpr & ", CAST(dm.[employee_id] AS NVARCHAR(50))) END AS [owner_name], " & _
                           "dm.[document_name], dm.[number], " & _
                           "COALESCE(TRY_CONVERT(DATE, dm.[expire], 23), TRY_CONVERT(DATE, dm.[expire], 103), " & _
                           "TRY_CONVERT(DATE, dm.[expire], 104), TRY_CONVERT(DATE, dm.[expire])) AS [expire_dt], " & _
                           "dm.[hijri_date] FROM [document_record] dm LEFT JOIN [employee_master] e ON dm.[employee_id] = e.[Id] " & _
                           "WHERE ISNULL(dm.[status], 1) = 1 AND " & GetCompanyBranchFilter("dm") & _
                           " ORDER BY COALESCE(TRY_CONVERT(DATE, dm.[expire], 23), TRY_CONVERT(DATE, dm.[expire], 103), " & _
                           "TRY_CONVERT(DATE, dm.[expire], 104), TRY_CONVERT(DATE, dm.[expire])) ASC")
        DataGridView2.Rows.Clear()
        If obj.dt.Rows.Count > 0 Then
            For p = 0 To obj.dt.Rows.Count - 1
                Dim expireStr As String
                If IsDBNull(obj.dt.Rows(p)(3)) Then
                    expireStr = ""
                Else
                    ' Reading by position assumes the SELECT order: index 3 is expire_dt and index
                    ' 4 is hijri_date.
                    expireStr = Convert.ToDateTime(obj.dt.Rows(p)(3)).ToString("yyyy-MM-dd")
                End If
                DataGridView2.Rows.Add(obj.dt.Rows(p)(0).ToString, obj.dt.Rows(p)(1).ToString, obj.dt.Rows(p)(2).ToString, expireStr, obj.dt.Rows(p)(4).ToString)
            Next
            For row As Integer = 0 To DataGridView2.RowCount - 1
                Dim expireDate As Date
                ' Rows with an empty expiry fail TryParse and keep the default grid colours.
                If DataGridView2(3, row).Value IsNot Nothing AndAlso DateTime.TryParse(DataGridView2(3, row).Value.ToString(), expireDate) Then
                    If expireDate.Date <= nowDate Then
                        DataGridView2.Rows(row).DefaultCellStyle.BackColor = Color.Red
                        DataGridView2.Rows(row).DefaultCellStyle.SelectionBackColor = Color.Red
                    ElseIf expireDate.Date <= warningDate Then
                        DataGridView2.Rows(row).DefaultCellStyle.BackColor = Color.Yellow
                        DataGridView2.Rows(row).DefaultCellStyle.SelectionBackColor = Color.Yellow
                    Else
                        DataGridView2.Rows(row).DefaultCellStyle.BackColor = Color.Green
                        DataGridView2.Rows(row).DefaultCellStyle.SelectionBackColor = Color.Green
                    End If
                End If
            Next row
        End If

    End Sub

    Private Sub DataGridView2_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2.CellContentClick

    End Sub


    ''' <summary>
    ''' Sets the grid-wide selection fore colour to red, green or yellow when the number cell of the
    ''' current row has that fore colour; any other colour leaves the selection colours as they are.
    ''' </summary>
    Private Sub DataGridView2_SelectionChanged(sender As Object, e As EventArgs) Handles DataGridView2.SelectionChanged
        With DataGridView2
            If .CurrentRow Is Nothing Then Exit Sub
            If .CurrentRow.Cells(2).Style.ForeColor = Color.Red Then
                .CurrentRow.DataGridView.RowsDefaultCellStyle.SelectionForeColor = Color.Red
                .CurrentRow.DataGridView.AlternatingRowsDefaultCellStyle.SelectionForeColor = Color.Red
            ElseIf .CurrentRow.Cells(2).Style.ForeColor = Color.Green Then
                .CurrentRow.DataGridView.RowsDefaultCellStyle.SelectionForeColor = Color.Green
                .CurrentRow.DataGridView.AlternatingRowsDefaultCellStyle.SelectionForeColor = Color.Green
            ElseIf .CurrentRow.Cells(2).Style.ForeColor = Color.Yellow Then
                .CurrentRow.DataGridView.RowsDefaultCellStyle.SelectionForeColor = Color.Yellow
                .CurrentRow.DataGridView.AlternatingRowsDefaultCellStyle.SelectionForeColor = Color.Yellow
            End If
        End With
    End Sub

    ''' <summary>
    ''' Unlike partial_clear this also clears the owner, but it keeps the expiry date, alert days
    ''' and Hijri text. Clearing the owner with the flag off also runs the combo handler, which
    ''' empties DataGridView1.
    ''' </summary>
    Private Sub clearbtn_Click(sender As Object, e As EventArgs) Handles clearbtn.Click
        editingDocId = 0
        doc_owner_name_txt.SelectedIndex = -1
        doc_owner_name_txt.Text = ""
        doc_name_comb.Text = ""
        doc_no_txt.Text = ""
        txtFileToUpload.Text = ""

        If company_rad.Checked Then
            getdata()
        Else
            DataGridView1.Rows.Clear()
        End If

    End Sub

    ''' <summary>
    ''' Both radios raise CheckedChanged on a switch; the one being unchecked exits at the Checked
    ''' test, so the body runs once per switch. It always leaves edit mode.
    ''' </summary>
    Private Sub OwnerTypeRadio_CheckedChanged(sender As Object, e As EventArgs) _
        Handles company_rad.CheckedChanged, Employee_rad.CheckedChanged
        If isLoadingOwners Then Exit Sub
        Dim rd As RadioButton = TryCast(sender, RadioButton)
        If rd Is Nothing OrElse Not rd.Checked Then Exit Sub
        editingDocId = 0
        doc_owner_name_txt.Enabled = Employee_rad.Checked
        If company_rad.Checked Then
            ' The flag keeps the owner combo handler from clearing the grid that getdata is about
            ' to fill with company documents.
            isLoadingOwners = True
            Try
                doc_owner_name_txt.SelectedIndex = -1
                doc_owner_name_txt.Text = ""
            Finally
                isLoadingOwners = False
            End Try
            getdata()
        Else
            DataGridView1.Rows.Clear()
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Picking an owner shows their documents; any value of 0 or below, including a cleared
    ''' selection, empties the grid.
    ''' </summary>
    Private Sub doc_owner_name_txt_SelectedIndexChanged(sender As Object, e As EventArgs) Handles doc_owner_name_txt.SelectedIndexChanged

        If isLoadingOwners Then Exit Sub
        If GetSelectedOwnerId() > 0 Then
            getdata()
        Else
            DataGridView1.Rows.Clear()
        End If
    End Sub

    Private Sub doc_owner_name_txt_KeyDown(sender As Object, e As KeyEventArgs) Handles doc_owner_name_txt.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Uses the bound selection, not the typed text, so text that matches no list item
            ' gives an empty grid in employee mode.
            getdata()

        End If
    End Sub

    ''' <summary>
    ''' The ar-SA culture formats with its own default calendar in .NET (Um Al-Qura), so the text is
    ''' the Hijri form of the expiry date. Arabic mode then passes the digits through
    ''' TranslateNumerals, while English mode keeps the digits as formatted.
    ''' </summary>
    Private Sub expire_date_picker_ValueChanged(sender As Object, e As EventArgs) Handles expire_date_picker.ValueChanged
        If inventory_management.ToolStripStatusLabel5.Text = "AR" Then
            hijri_date_txt.Text = TranslateNumerals(expire_date_picker.Value.ToString("yyyy/MM/dd", ar_cultur))
        Else
            hijri_date_txt.Text = expire_date_picker.Value.ToString("yyyy/MM/dd", ar_cultur)
        End If

    End Sub

    ''' <summary>
    ''' Declares ShellExecuteW as a Unicode call, so the path strings go to the shell as UTF-16;
    ''' downLoadFile calls it with the form's handle and the "Open" verb.
    ''' </summary>
    Private Declare Unicode Function ShellEx Lib "shell32.dll" Alias "ShellExecuteW" (ByVal hWnd As Integer, ByVal lpOperation As String, ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Integer) As Integer

End Class
