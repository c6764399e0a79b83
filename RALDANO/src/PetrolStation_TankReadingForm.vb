''' <summary>
''' Tank dip reading. The system level is the tank's current stock from the petrol_station_stock
''' view; the reading stores it with the measured dip and their difference (dip - system) in
''' PetrolStation_TankDipReadings. The view adds that variance to the stock, so after saving the
''' tank shows the measured level.
''' </summary>
Public Class PetrolStation_TankReadingForm
    ''' <summary>
    ''' Every query runs through this one object: parameters are cleared before binding, and results
    ''' are read from obj.dt straight after gettable.
    ''' </summary>
    Dim obj As New Class1
    Dim UserId As String
    Dim language As String
    Dim CompanyId As String
    Dim BranchId As String
    ''' <summary>
    ''' Zero means the form is entering a new reading; a positive value is the Id of the reading
    ''' being edited, and it switches save, the tank handler and the button text into edit mode.
    ''' </summary>
    Dim id_number As Integer = 0
    Dim userPermission As String = ""
    ''' <summary>
    ''' True while the tank list is being rebound, so selection events raised by the binding do not
    ''' trigger a stock lookup.
    ''' </summary>
    Private isLoadingCombos As Boolean = False

    ''' <summary>
    ''' Session data is loaded on demand when CompanyId is still empty, so the filter can be built
    ''' even if it is called before the form's Load handler.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        If String.IsNullOrEmpty(CompanyId) Then InitializeSharedData()
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    Private Sub InitializeSharedData()
        UserId = Class_sharedData.UserId
        language = Class_sharedData.Language
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
    End Sub

    ''' <summary>
    ''' The order matters: session data and permission come first, the tank list must be bound
    ''' before clear resets its selection, and the grid is filled last.
    ''' </summary>
    Private Sub PetrolStation_TankReadingForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            InitializeSharedData()
            ClassThemeManager.StyleButton(savebtn, "primary")
            ClassThemeManager.StyleButton(clearbtn, "info")
            ClassThemeManager.StyleButton(exitbtn, "exit")
            ClassThemeManager.StyleGrid(records_Gridview)
            ClassThemeManager.StyleForm(Me, Headerlabel)
            If language = "AR" Then
                Me.Text = "قراءة قياس الخزانات"
                Headerlabel.Text = "قراءة قياس الخزانات"
                lblTank.Text = "الخزان"
                lblDate.Text = "التاريخ"
                lblSystem.Text = "رصيد النظام (لتر)"
                lblDip.Text = "القياس الفعلي (لتر)"
                lblVariance.Text = "الفرق (لتر)"
                lblNotes.Text = "ملاحظات"
                savebtn.Text = "حفظ"
                clearbtn.Text = "جديد"
                exitbtn.Text = "خروج"
            End If
            userPermission = New ClassPermission().GetPermission("Stock Adjustment")
            ' Only "deny" and "read" disable saving; "add" can still save new readings but is
            ' stopped from updating one in the save handler.
            savebtn.Enabled = Not (userPermission = "deny" OrElse userPermission = "read")
            LoadTanks()
            clear()
            datafetch()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' The combo is bound to a copy rather than to obj.dt, which every later query through obj
    ''' reads into.
    ''' </summary>
    Private Sub LoadTanks()
        isLoadingCombos = True
        obj.cmd.Parameters.Clear()
        obj.gettable("SELECT [TankId], [TankName], [CurrentStockLiters] FROM [dbo].[petrol_station_stock] WHERE " & GetCompanyBranchFilter("") & " ORDER BY [TankCode]")
        tankCombo.DataSource = obj.dt.Copy()
        tankCombo.DisplayMember = "TankName"
        tankCombo.ValueMember = "TankId"
        ' Because isLoadingCombos is still True here, clearing the selection does not fill the
        ' system level.
        tankCombo.SelectedIndex = -1
        isLoadingCombos = False
    End Sub

    ''' <summary>Current stock of the chosen tank, read again from the view.</summary>
    Private Function CurrentStock(ByVal tankId As Integer) As Decimal
        obj.cmd.Parameters.Clear()
        obj.cmd.Parameters.AddWithValue("@tank", tankId)
        obj.gettable("SELECT [CurrentStockLiters] FROM [dbo].[petrol_station_stock] WHERE [TankId] = @tank AND " & GetCompanyBranchFilter(""))
        ' A tank with no row in the view, for example one outside the current company and branch,
        ' reports 0 litres.
        If obj.dt.Rows.Count = 0 Then Return 0D
        Return CDec(Val(obj.dt.Rows(0)(0).ToString()))
    End Function

    ''' <summary>
    ''' Shows the 200 newest readings by Id, with column headers in the session language. The left
    ''' join keeps readings whose tank row is missing, showing them with a blank tank name.
    ''' </summary>
    Public Sub datafetch()
        Try
            obj.cmd.Parameters.Clear()
            obj.gettable("SELECT TOP 200 A.[Id], A.[date] AS [" & If(language = "AR", "التاريخ", "Date") & "], T.[TankName] AS [" & If(language = "AR", "الخزان", "Tank") & "], " &
                         "A.[SystemLevelLiters] AS [" & If(language = "AR", "رصيد النظام", "System (L)") & "], A.[PhysicalDipLiters] AS [" & If(language = "AR", "القياس الفعلي", "Dip (L)") & "], " &
                         "A.[VarianceLiters] AS [" & If(language = "AR", "الفرق", "Variance (L)") & "], A.[Notes] AS [" & If(language = "AR", "ملاحظات", "Notes") & "] " &
                         "FROM [PetrolStation_TankDipReadings] A LEFT JOIN [PetrolStation_Tanks] T ON A.[TankID] = T.[Id] WHERE " & GetCompanyBranchFilter("A") & " ORDER BY A.[Id] DESC")
            records_Gridview.DataSource = Nothing
            ' Clearing the columns removes the button columns from the previous load before
            ' add_buttons adds them again.
            records_Gridview.Columns.Clear()
            records_Gridview.DataSource = obj.dt
            Dim buttonsClass As New Class_buttons
            buttonsClass.add_buttons(records_Gridview)
            buttonsClass.HideColumns(records_Gridview)
            For Each col As DataGridViewColumn In records_Gridview.Columns
                If col.Name <> "btn" AndAlso col.Name <> "delBtn" Then col.Width = 140
            Next
        Catch ex As Exception
            MsgBox("Error loading dip readings: " & ex.Message, MsgBoxStyle.OkOnly, "Data Fetch Error")
        End Try
    End Sub

    ''' <summary>
    ''' Returns the form to new-reading mode; the tank combo is re-enabled because getData locks it
    ''' while editing.
    ''' </summary>
    Public Sub clear()
        id_number = 0
        tankCombo.Enabled = True
        tankCombo.SelectedIndex = -1
        datePicker.Value = DateTime.Now
        systemLeveltxt.Text = "0.00"
        diptxt.Text = ""
        variancetxt.Text = "0.00"
        notestxt.Text = ""
        savebtn.Text = If(language = "AR", "حفظ", "Save")
    End Sub

    Private Sub ShowVariance()
        ' The variance is dip minus system level; for example, dip "980" and system "1000.00"
        ' gives "-20.00", and an empty dip against "1000.00" gives "-1000.00". The invariant
        ' format keeps "." as the decimal point, which Val reads.
        variancetxt.Text = (CDec(Val(diptxt.Text)) - CDec(Val(systemLeveltxt.Text))).ToString("0.00", Globalization.CultureInfo.InvariantCulture)
    End Sub

    Private Sub tankCombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tankCombo.SelectedIndexChanged
        ' While editing, the stored system level is kept, so picking the tank in getData does not
        ' replace it with today's stock.
        If isLoadingCombos OrElse id_number > 0 OrElse tankCombo.SelectedIndex < 0 Then Return
        ' SelectedValue is the TankId, because that is the ValueMember set in LoadTanks.
        systemLeveltxt.Text = CurrentStock(CInt(tankCombo.SelectedValue)).ToString("0.00", Globalization.CultureInfo.InvariantCulture)
        ShowVariance()
    End Sub

    Private Sub diptxt_TextChanged(sender As Object, e As EventArgs) Handles diptxt.TextChanged
        ShowVariance()
    End Sub

    Private Sub diptxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles diptxt.KeyPress
        ' Only digits, "." and control keys such as Backspace get through; pasted text is not
        ' filtered, so the TryParse in the save handler is the real check.
        If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "."c Then e.Handled = True
    End Sub

    Private Sub savebtn_Click(sender As Object, e As EventArgs) Handles savebtn.Click
        Try
            If tankCombo.SelectedIndex < 0 Then
                MessageBox.Show(If(language = "AR", "يرجى اختيار الخزان", "Please select a tank."), "Validation", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If
            Dim dip As Decimal
            ' NumberStyles.Number also accepts a sign and "," group separators, so "-5" parses and
            ' is then rejected by the dip < 0 test, while "1,050.5" is accepted as 1050.5.
            If Not Decimal.TryParse(diptxt.Text.Trim(), Globalization.NumberStyles.Number, Globalization.CultureInfo.InvariantCulture, dip) OrElse dip < 0 Then
                MessageBox.Show(If(language = "AR", "يرجى إدخال قياس صحيح", "Please enter a valid dip reading."), "Validation", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                diptxt.Focus()
                Return
            End If
            ' Users with "add" permission may create readings but may not update existing ones.
            If id_number > 0 AndAlso userPermission = "add" Then
                MessageBox.Show(EditNotAllowdMessage, "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If
            If MsgBox(If(id_number > 0, updateMessage, SaveMessage), MsgBoxStyle.OkCancel) <> MsgBoxResult.Ok Then Return

            ' A new reading takes the stock as it is now; an edited one keeps the system level it
            ' was recorded against.
            Dim systemLevel As Decimal = If(id_number > 0, CDec(Val(systemLeveltxt.Text)), CurrentStock(CInt(tankCombo.SelectedValue)))
            ' The same parameter set is bound for both statements. The update leaves the tank,
            ' system level, company, branch, RecordedBy and financial year as first stored, and
            ' only recomputes the variance against the stored level, e.g. stored 1000 with a new
            ' dip of 980 gives -20.
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@Id", id_number)
            obj.cmd.Parameters.AddWithValue("@company", CompanyId)
            obj.cmd.Parameters.AddWithValue("@branch", BranchId)
            obj.cmd.Parameters.AddWithValue("@TankID", CInt(tankCombo.SelectedValue))
            obj.cmd.Parameters.AddWithValue("@date", datePicker.Value)
            obj.cmd.Parameters.AddWithValue("@SystemLevelLiters", systemLevel)
            obj.cmd.Parameters.AddWithValue("@PhysicalDipLiters", dip)
            obj.cmd.Parameters.AddWithValue("@VarianceLiters", dip - systemLevel)
            obj.cmd.Parameters.AddWithValue("@RecordedBy", UserId)
            obj.cmd.Parameters.AddWithValue("@Notes", notestxt.Text.Trim())
            obj.cmd.Parameters.AddWithValue("@financial_year", CInt(Val(Class_sharedData.financialYear)))
            obj.cmd.Parameters.AddWithValue("@username", UserId)
            ' The edit time comes from the local clock.
            obj.cmd.Parameters.AddWithValue("@editeddate", DateTime.Now)
            Dim res As String
            If id_number > 0 Then
                res = obj.execon("UPDATE [PetrolStation_TankDipReadings] SET [date] = @date, [PhysicalDipLiters] = @PhysicalDipLiters, [VarianceLiters] = @VarianceLiters, [Notes] = @Notes, " &
                                 "[username] = @username, [editeddate] = @editeddate WHERE [Id] = @Id AND " & GetCompanyBranchFilter(""))
            Else
                res = obj.execon("INSERT INTO [PetrolStation_TankDipReadings] ([company], [branch], [TankID], [date], [SystemLevelLiters], [PhysicalDipLiters], [VarianceLiters], [RecordedBy], [Notes], [financial_year], [username], [editeddate]) " &
                                 "VALUES (@company, @branch, @TankID, @date, @SystemLevelLiters, @PhysicalDipLiters, @VarianceLiters, @RecordedBy, @Notes, @financial_year, @username, @editeddate)")
            End If
            ' execon returns a string, and any non-numeric result is shown as the error; the form
            ' keeps its entries so the user can try again.
            If Not IsNumeric(res) Then
                MsgBox("Error saving record: " & res, MsgBoxStyle.Critical, "Database Error")
                Return
            End If
            ' The tank list is reloaded from the view after the reading is stored, and then the
            ' form returns to new-reading mode with the grid refreshed.
            LoadTanks()
            clear()
            datafetch()
        Catch ex As Exception
            MsgBox("Error saving record: " & ex.Message, MsgBoxStyle.OkOnly, "Save Error")
        End Try
    End Sub

    ''' <summary>
    ''' Expects id_number to be set already, so the tank handler skips while the tank is selected. A
    ''' reading that no longer matches the Id or the company and branch filter resets the form
    ''' instead.
    ''' </summary>
    Private Sub getData()
        obj.cmd.Parameters.Clear()
        obj.cmd.Parameters.AddWithValue("@Id", id_number)
        obj.gettable("SELECT [TankID], [date], [SystemLevelLiters], [PhysicalDipLiters], [Notes] FROM [PetrolStation_TankDipReadings] WHERE [Id] = @Id AND " & GetCompanyBranchFilter(""))
        If obj.dt.Rows.Count = 0 Then
            clear()
            Return
        End If
        Dim row As DataRow = obj.dt.Rows(0)
        tankCombo.SelectedValue = CInt(Val(row("TankID").ToString()))
        ' The tank is locked during editing because the update never changes TankID.
        tankCombo.Enabled = False
        If Not IsDBNull(row("date")) Then datePicker.Value = CDate(row("date"))
        ' The system level is filled before the dip, because setting diptxt raises TextChanged and
        ' ShowVariance then reads both boxes.
        systemLeveltxt.Text = CDec(row("SystemLevelLiters")).ToString("0.00", Globalization.CultureInfo.InvariantCulture)
        diptxt.Text = CDec(row("PhysicalDipLiters")).ToString("0.00", Globalization.CultureInfo.InvariantCulture)
        notestxt.Text = row("Notes").ToString()
        savebtn.Text = If(language = "AR", "تعديل", "Update")
    End Sub

    Private Sub records_Gridview_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles records_Gridview.CellContentClick
        ' Clicks on the header row or the row-header column report an index below zero and are
        ' ignored.
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return
        Try
            Dim colName As String = records_Gridview.Columns(e.ColumnIndex).Name
            If colName = "btn" Then
                ' Editing needs a permission above "add"; deleting (below) also refuses "modify".
                If userPermission = "deny" OrElse userPermission = "read" OrElse userPermission = "add" Then
                    MessageBox.Show(EditNotAllowdMessage, "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return
                End If
                id_number = CInt(records_Gridview.Rows(e.RowIndex).Cells("Id").Value)
                getData()
            ElseIf colName = "delBtn" Then
                If userPermission = "deny" OrElse userPermission = "read" OrElse userPermission = "add" OrElse userPermission = "modify" Then
                    MessageBox.Show(DeleteNotAllowdMessage, "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return
                End If
                If MsgBox(DeleteMessage, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                    obj.cmd.Parameters.Clear()
                    obj.cmd.Parameters.AddWithValue("@Id", CInt(records_Gridview.Rows(e.RowIndex).Cells("Id").Value))
                    ' The company and branch filter keeps a delete from reaching a reading of
                    ' another company or branch even if the Id matches.
                    obj.execon("DELETE FROM [PetrolStation_TankDipReadings] WHERE [Id] = @Id AND " & GetCompanyBranchFilter(""))
                    LoadTanks()
                    clear()
                    datafetch()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show($"Error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub clearbtn_Click(sender As Object, e As EventArgs) Handles clearbtn.Click
        clear()
    End Sub

    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click
        Me.Close()
    End Sub
End Class
