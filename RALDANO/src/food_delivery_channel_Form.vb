''' <summary>
''' Maintains delivery channel records in delivery_channel_master for the current company and
''' branch. Load reads the session values, styles the form, fills the price type list and lists the
''' saved channels. The grid's btn column loads a row into the fields by setting id_number, and save
''' updates that row when id_number is positive or inserts otherwise, optionally adding a matching
''' payment_type row, then clears and reloads. Every query goes through the one obj instance, so
''' each call clears its parameters first and reads obj.dt before the next query replaces it.
''' </summary>
Public Class food_delivery_channel_Form

    ''' <summary>
    ''' Only forwards Class_db_selection.DataSharing; nothing in this class reads it.
    ''' </summary>
    ReadOnly Property DataSharing() As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    ''' <summary>
    ''' Shared by every query here: gettable results are read from obj.dt, so a second query
    ''' overwrites the first's rows.
    ''' </summary>
    Dim obj As New Class1
    Dim buttonsClass As New Class_buttons
    Dim ClassDelete As New ClassDeleteRecords
    Private UserId As String
    Private username As String
    Private language As String
    Dim MainFormShared As Form
    Private CompanyId As String
    Private BranchId As String
    ''' <summary>
    ''' Id of the record being edited. Empty or zero makes save insert; set by the grid's btn click
    ''' and reset by clear.
    ''' </summary>
    Private id_number As String = ""

    ''' <summary>
    ''' Session values are read here as well as in Load, so the fields are filled before any handler
    ''' runs.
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

    ''' <summary>
    ''' Reloads the cached session values when CompanyId is empty, which also fixes the company and
    ''' branch used by the inserts. The filter text itself comes from Class_db_selection, and every
    ''' caller here passes an empty alias.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        If String.IsNullOrEmpty(CompanyId) Then
            InitializeSharedData()
        End If
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    Private Sub themes()
        ClassThemeManager.StyleButton(savebtn, "primary")
        ClassThemeManager.StyleButton(newBtn, "primary")
        ClassThemeManager.StyleButton(exit_btn, "exit")
        ClassThemeManager.StyleGrid(records_Gridview)
        ClassThemeManager.StyleForm(Me, Headerlabel)
    End Sub

    ''' <summary>
    ''' Value always holds the English text, which is what gets stored in online_price_no; only
    ''' Display changes with language. An Arabic user choosing "سعر أونلاين 2" saves "Online Price
    ''' 2", and getData matches stored text against Value.
    ''' </summary>
    Private Sub PopulatePriceTypeCombo()
        Dim isAr As Boolean = (language = "AR")
        Dim dt As New DataTable()
        dt.Columns.Add("Value", GetType(String))
        dt.Columns.Add("Display", GetType(String))
        dt.Rows.Add("Normal Price", If(isAr, "السعر العادي", "Normal Price"))
        dt.Rows.Add("Online Price 1", If(isAr, "سعر أونلاين 1", "Online Price 1"))
        dt.Rows.Add("Online Price 2", If(isAr, "سعر أونلاين 2", "Online Price 2"))
        dt.Rows.Add("Online Price 3", If(isAr, "سعر أونلاين 3", "Online Price 3"))
        dt.Rows.Add("Online Price 4", If(isAr, "سعر أونلاين 4", "Online Price 4"))
        dt.Rows.Add("Online Price 5", If(isAr, "سعر أونلاين 5", "Online Price 5"))
        PriceTypeCombo.DataSource = dt
        PriceTypeCombo.DisplayMember = "Display"
        PriceTypeCombo.ValueMember = "Value"
        If PriceTypeCombo.Items.Count > 0 Then PriceTypeCombo.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' language must be loaded before the combo and the grid, since both pick their text from it;
    ''' new entries default to active.
    ''' </summary>
    Private Sub food_delivery_channel_Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        InitializeSharedData()
        themes()
        PopulatePriceTypeCombo()
        statuscheckbox.Checked = True
        datafetch()
    End Sub

    ''' <summary>
    ''' Columns are cleared and rebuilt on each call so headers follow the current language. When
    ''' the query returns no rows the grid is left with no columns at all.
    ''' </summary>
    Sub datafetch()
        obj.cmd.Parameters.Clear()
        obj.gettable("SELECT [id], [channel_name_en], [channel_name_ar], [online_price_no], [status] FROM [delivery_channel_master] WHERE " & GetCompanyBranchFilter("") & " ORDER BY [id] DESC")

        records_Gridview.DataSource = Nothing
        records_Gridview.Columns.Clear()

        If obj.dt.Rows.Count > 0 Then
            If language = "AR" Then
                records_Gridview.Columns.Add("id", "id")
                records_Gridview.Columns.Add("channel_name_en", "اسم القناة (إنجليزي)")
                records_Gridview.Columns.Add("channel_name_ar", "اسم القناة (عربي)")
                records_Gridview.Columns.Add("online_price_no", "رقم السعر")
                records_Gridview.Columns.Add("status", "الحالة")
            Else
                records_Gridview.Columns.Add("id", "ID")
                records_Gridview.Columns.Add("channel_name_en", "Channel Name En")
                records_Gridview.Columns.Add("channel_name_ar", "Channel Name Ar")
                records_Gridview.Columns.Add("online_price_no", "Online Price No")
                records_Gridview.Columns.Add("status", "Status")
            End If

            ' DataPropertyName ties each column to the query's field name, so renaming a selected
            ' column means changing these too.
            records_Gridview.Columns("id").DataPropertyName = "id"
            records_Gridview.Columns("channel_name_en").DataPropertyName = "channel_name_en"
            records_Gridview.Columns("channel_name_ar").DataPropertyName = "channel_name_ar"
            records_Gridview.Columns("online_price_no").DataPropertyName = "online_price_no"
            records_Gridview.Columns("status").DataPropertyName = "status"

            records_Gridview.Columns("id").Width = 70
            records_Gridview.Columns("channel_name_en").Width = 180
            records_Gridview.Columns("channel_name_ar").Width = 180
            records_Gridview.Columns("online_price_no").Width = 130
            records_Gridview.Columns("status").Width = 80

            records_Gridview.DataSource = obj.dt
            records_Gridview.Refresh()
            ' The click handler acts on columns named btn and delBtn, so those names must stay in
            ' step with what buttonsClass sets up.
            buttonsClass.add_buttons(records_Gridview)
            buttonsClass.HideColumns(records_Gridview)
        Else
            records_Gridview.DataSource = Nothing
        End If
    End Sub

    Private Sub getData()
        obj.cmd.Parameters.Clear()
        ' Val turns the stored text into a number: "15" gives 15 and "" gives 0, which matches no
        ' row.
        obj.cmd.Parameters.AddWithValue("@id", Val(id_number))
        obj.gettable("SELECT [channel_name_en], [channel_name_ar], [online_price_no], [status] FROM [delivery_channel_master] WHERE [id] = @id AND " & GetCompanyBranchFilter(""))
        If obj.dt.Rows.Count > 0 Then
            channel_name_en.Text = obj.dt.Rows(0)("channel_name_en").ToString()
            channel_name_ar.Text = obj.dt.Rows(0)("channel_name_ar").ToString()
            Dim priceType As String = obj.dt.Rows(0)("online_price_no").ToString().Trim()
            ' A stored value with no matching Value item, such as "Online Price 7", leaves no
            ' selection, and the next line then falls back to the first item, "Normal Price".
            If Not String.IsNullOrEmpty(priceType) Then PriceTypeCombo.SelectedValue = priceType
            If PriceTypeCombo.SelectedIndex < 0 AndAlso PriceTypeCombo.Items.Count > 0 Then PriceTypeCombo.SelectedIndex = 0
            ' Only the text "1" checks the box; 0 or an empty value leaves it unchecked.
            statuscheckbox.Checked = (obj.dt.Rows(0)("status").ToString() = "1")
        Else
            ' A row that no longer exists, or that lies outside this company and branch, resets
            ' the form to a new entry.
            clear()
        End If
    End Sub

    ''' <summary>
    ''' Adds nothing when a payment type with the same English name already exists for this company
    ''' and branch. The ledger is the first one found in the order Online, Bank, Cash A/c, or 0 if
    ''' none of them exist, and the Arabic name falls back to the English one when it is blank.
    ''' </summary>
    Private Sub AddChannelToPaymentType(channelEn As String, channelAr As String, statusValue As Integer)
        obj.cmd.Parameters.Clear()
        obj.cmd.Parameters.AddWithValue("@payment_type_name", channelEn)
        obj.gettable("SELECT [id] FROM [payment_type] WHERE [payment_type_name] = @payment_type_name AND " & GetCompanyBranchFilter(""))
        If obj.dt.Rows.Count > 0 Then Return

        Dim defaultLedgerId As Integer = 0
        obj.cmd.Parameters.Clear()
        obj.gettable("SELECT TOP 1 [id] FROM [account_ledger] WHERE " & GetCompanyBranchFilter("") &
                     " AND [ledger_name] IN ('Online','Bank','Cash A/c') ORDER BY CASE [ledger_name] WHEN 'Online' THEN 1 WHEN 'Bank' THEN 2 ELSE 3 END")
        If obj.dt.Rows.Count > 0 Then
            defaultLedgerId = Val(obj.dt.Rows(0)("id").ToString())
        End If

        obj.cmd.Parameters.Clear()
        obj.cmd.Parameters.AddWithValue("@company", Val(CompanyId))
        obj.cmd.Parameters.AddWithValue("@branch", Val(BranchId))
        obj.cmd.Parameters.AddWithValue("@payment_type_name", channelEn)
        obj.cmd.Parameters.AddWithValue("@payment_type_name_ar", If(String.IsNullOrEmpty(channelAr), channelEn, channelAr))
        obj.cmd.Parameters.AddWithValue("@ledger_name_id", defaultLedgerId)
        obj.cmd.Parameters.AddWithValue("@status", statusValue)
        obj.cmd.Parameters.AddWithValue("@username", Val(UserId))
        obj.execon("INSERT INTO [payment_type] ([company], [branch], [payment_type_name], [payment_type_name_ar], [ledger_name], [recordType], [status], [date], [edit_date], [username]) VALUES (@company, @branch, @payment_type_name, @payment_type_name_ar, @ledger_name_id, 'manual', @status, GETDATE(), GETDATE(), @username)")
    End Sub

    ''' <summary>
    ''' Both insert and update pass through the payment type step, so ticking the box while editing
    ''' can still add a payment type.
    ''' </summary>
    Private Sub save()
        Dim channelEn As String = channel_name_en.Text.Trim()
        Dim channelAr As String = channel_name_ar.Text.Trim()
        If String.IsNullOrEmpty(channelEn) Then
            MessageBox.Show(If(language = "AR", "الرجاء إدخال اسم القناة", "Please enter Channel Name (EN)."))
            channel_name_en.Focus()
            Return
        End If

        ' A null selection saves an empty price type instead of throwing.
        Dim priceType As String = If(PriceTypeCombo.SelectedValue IsNot Nothing, PriceTypeCombo.SelectedValue.ToString(), "")
        Dim statusValue As Integer = If(statuscheckbox.Checked, 1, 0)

        ' Cancelling returns before any write and keeps the entered values on the form.
        If MsgBox(Class_MessageHelper.SaveMessage, vbOKCancel) <> vbOK Then Return

        ' For example, id_number "15" updates id 15, while "" or "0" inserts a new row.
        If Not String.IsNullOrEmpty(id_number) AndAlso Val(id_number) > 0 Then
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@id", Val(id_number))
            obj.cmd.Parameters.AddWithValue("@channel_name_en", channelEn)
            obj.cmd.Parameters.AddWithValue("@channel_name_ar", channelAr)
            obj.cmd.Parameters.AddWithValue("@online_price_no", priceType)
            obj.cmd.Parameters.AddWithValue("@status", statusValue)
            obj.cmd.Parameters.AddWithValue("@username", Val(UserId))
            ' The company and branch filter keeps an edit from touching another branch's row with
            ' the same id.
            obj.execon("UPDATE [delivery_channel_master] SET [channel_name_en] = @channel_name_en, [channel_name_ar] = @channel_name_ar, [online_price_no] = @online_price_no, [status] = @status, [edit_date] = CAST(GETDATE() AS DATE), [username] = @username WHERE [id] = @id AND " & GetCompanyBranchFilter(""))
        Else
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@company", Val(CompanyId))
            obj.cmd.Parameters.AddWithValue("@branch", Val(BranchId))
            obj.cmd.Parameters.AddWithValue("@channel_name_en", channelEn)
            obj.cmd.Parameters.AddWithValue("@channel_name_ar", channelAr)
            obj.cmd.Parameters.AddWithValue("@online_price_no", priceType)
            obj.cmd.Parameters.AddWithValue("@status", statusValue)
            obj.cmd.Parameters.AddWithValue("@username", Val(UserId))
            obj.execon("INSERT INTO [delivery_channel_master] ([company], [branch], [channel_name_en], [channel_name_ar], [online_price_no], [status], [date], [edit_date], [username]) VALUES (@company, @branch, @channel_name_en, @channel_name_ar, @online_price_no, @status, CAST(GETDATE() AS DATE), CAST(GETDATE() AS DATE), @username)")
        End If

        If AddtoPaymentType_checkbox.Checked Then AddChannelToPaymentType(channelEn, channelAr, statusValue)

        ' clear comes before datafetch, so after a save the next one starts as an insert.
        clear()
        datafetch()
    End Sub

    ''' <summary>
    ''' Resetting id_number is what switches save back to insert mode; the payment type box is
    ''' unticked so it must be chosen again for each save.
    ''' </summary>
    Private Sub clear()
        id_number = ""
        channel_name_en.Text = ""
        channel_name_ar.Text = ""
        If PriceTypeCombo.Items.Count > 0 Then PriceTypeCombo.SelectedIndex = 0
        statuscheckbox.Checked = True
        AddtoPaymentType_checkbox.Checked = False
        Me.ActiveControl = channel_name_en
    End Sub

    Private Sub records_Gridview_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles records_Gridview.CellContentClick
        ' A RowIndex of -1 is the header row, so header clicks are ignored.
        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
            If records_Gridview.Columns(e.ColumnIndex).Name = "btn" Then
                Try
                    ' A null id cell throws on ToString, and the Catch block shows the error
                    ' message.
                    id_number = records_Gridview.Rows(e.RowIndex).Cells("id").Value.ToString()
                    getData()
                Catch ex As Exception
                    MessageBox.Show($"Error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ElseIf records_Gridview.Columns(e.ColumnIndex).Name = "delBtn" Then
                Try
                    Dim id As Integer = CInt(records_Gridview.Rows(e.RowIndex).Cells("id").Value)
                    ClassDelete.DelData("delivery_channel_master", CStr(id))
                    ' When the deleted row is the one being edited, the form is cleared so a later
                    ' save inserts a new row rather than updating the deleted id.
                    If id_number = id.ToString() Then clear()
                    datafetch()
                Catch ex As Exception
                    MessageBox.Show($"Error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        End If
    End Sub

    Private Sub savebtn_Click(sender As Object, e As EventArgs) Handles savebtn.Click
        save()
    End Sub

    Private Sub newBtn_Click(sender As Object, e As EventArgs) Handles newBtn.Click
        ' Starts a new entry without saving the current field values.
        clear()
    End Sub

    Private Sub exit_btn_Click(sender As Object, e As EventArgs) Handles exit_btn.Click
        Me.Close()
    End Sub
End Class
