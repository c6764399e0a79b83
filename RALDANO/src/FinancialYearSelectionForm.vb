''' <summary>
''' Modal dialog that lists the rows of the FinancialYear table and lets the user pick one. On load
''' it settles the language, styles the form, builds five fixed grid columns and fills them, then
''' preselects the year the caller passed in or the shared current year. Each grid row carries a
''' tuple in its Tag holding the id, label, dates and closed flag. Confirming by button,
''' double-click or Enter copies that tuple into the public Selected properties, writes the id to
''' Class_sharedData.financialYear and closes with OK. Exit or Escape closes with Cancel and leaves
''' the shared year untouched.
''' </summary>
Public Class FinancialYearSelectionForm
    Private ReadOnly obj As New Class1

    ''' <summary>
    ''' Callers may set this before showing the dialog to preselect a row; after OK it holds the
    ''' chosen row's id.
    ''' </summary>
    Public Property SelectedFinancialYearId As String = ""
    Public Property SelectedFinancialYearLabel As String = ""
    ''' <summary>
    ''' Nothing for a Date is Date.MinValue, and the dates stay at that unless the chosen row has a
    ''' tuple Tag.
    ''' </summary>
    Public Property SelectedStartDate As Date = Nothing
    Public Property SelectedEndDate As Date = Nothing
    Public Property SelectedIsClosed As Boolean = False
    ''' <summary>
    ''' A caller can force Arabic on; Load also turns it on when the shared language is "AR", but
    ''' never turns it off.
    ''' </summary>
    Public Property IsArabic As Boolean = False

    Private Sub FinancialYearSelectionForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            If Not IsArabic AndAlso Class_sharedData.Language = "AR" Then
                IsArabic = True
            End If

            Me.StartPosition = FormStartPosition.CenterParent
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            ' KeyPreview lets the form's KeyDown handler see Enter and Escape before the focused
            ' grid does.
            Me.KeyPreview = True
            ApplyLanguageAndTheme()
            SetupGridColumns()
            LoadFinancialYears()
        Catch ex As Exception
            MessageBox.Show("Error loading financial years: " & ex.Message, "Financial Year", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ApplyLanguageAndTheme()
        ' Styling errors are swallowed so the dialog still opens with its default look, and the
        ' texts below are still applied.
        Try
            ClassThemeManager.StyleGrid(records_Gridview)
            ClassThemeManager.StyleGunaButton(selectbtn, "primary")
            ClassThemeManager.StyleGunaButton(exitbtn, "exit")
        Catch
        End Try

        If IsArabic Then
            Me.RightToLeft = Windows.Forms.RightToLeft.Yes
            Me.RightToLeftLayout = True
            Me.Text = "اختيار السنة المالية"
            selectbtn.Text = "اختيار"
            exitbtn.Text = "إغلاق"
        Else
            Me.RightToLeft = Windows.Forms.RightToLeft.No
            Me.RightToLeftLayout = False
            Me.Text = "Select Financial Year"
            selectbtn.Text = "Select"
            exitbtn.Text = "Exit"
        End If
    End Sub

    Private Sub SetupGridColumns()
        ' The column order built here must match the positional values passed to Rows.Add in
        ' LoadFinancialYears: id, name, start, end, status.
        records_Gridview.Columns.Clear()
        records_Gridview.Rows.Clear()
        records_Gridview.AutoGenerateColumns = False
        records_Gridview.ReadOnly = True
        records_Gridview.AllowUserToAddRows = False
        records_Gridview.AllowUserToDeleteRows = False
        records_Gridview.MultiSelect = False
        records_Gridview.SelectionMode = DataGridViewSelectionMode.FullRowSelect

        ' The id stays hidden but is kept so ConfirmSelection can read it from the cells when a
        ' row has no tuple Tag.
        Dim idColumn As New DataGridViewTextBoxColumn() With {
            .Name = "id",
            .HeaderText = "ID",
            .Visible = False
        }

        Dim nameColumn As New DataGridViewTextBoxColumn() With {
            .Name = "fy_name",
            .HeaderText = If(IsArabic, "السنة المالية", "Financial Year"),
            .FillWeight = 30
        }

        Dim startDateColumn As New DataGridViewTextBoxColumn() With {
            .Name = "start_date",
            .HeaderText = If(IsArabic, "تاريخ البداية", "Start Date"),
            .FillWeight = 25
        }

        Dim endDateColumn As New DataGridViewTextBoxColumn() With {
            .Name = "end_date",
            .HeaderText = If(IsArabic, "تاريخ النهاية", "End Date"),
            .FillWeight = 25
        }

        Dim statusColumn As New DataGridViewTextBoxColumn() With {
            .Name = "status",
            .HeaderText = If(IsArabic, "الحالة", "Status"),
            .FillWeight = 20
        }

        records_Gridview.Columns.AddRange(New DataGridViewColumn() {
            idColumn,
            nameColumn,
            startDateColumn,
            endDateColumn,
            statusColumn
        })
    End Sub

    Private Sub LoadFinancialYears()
        records_Gridview.Rows.Clear()

        Try
            ' Schema errors are ignored; if the is_closed column is still missing, the first query
            ' fails and the fallback below runs.
            ClassFinancialYearClosing.EnsureSchema()
        Catch
        End Try

        Dim dt As DataTable = Nothing
        Try
            ' The current year sorts first, then the newest start date, then the highest id. The
            ' fallback reports 0 for is_closed, so every row shows as not closed. If the fallback
            ' also throws, Load's handler shows the error.
            dt = obj.gettable("SELECT [id], [start_date], [end_date], ISNULL([current_year], 0) AS [current_year], ISNULL([is_closed], 0) AS [is_closed] FROM [FinancialYear] ORDER BY ISNULL([current_year], 0) DESC, [start_date] DESC, [id] DESC")
        Catch
            dt = obj.gettable("SELECT [id], [start_date], [end_date], ISNULL([current_year], 0) AS [current_year], 0 AS [is_closed] FROM [FinancialYear] ORDER BY ISNULL([current_year], 0) DESC, [start_date] DESC, [id] DESC")
        End Try

        ' With no rows, Select is disabled. Enter still reaches ConfirmSelection, which shows its
        ' prompt because no row exists.
        If dt Is Nothing OrElse dt.Rows.Count = 0 Then
            selectbtn.Enabled = False
            Return
        End If

        selectbtn.Enabled = True
        ' If neither the caller's id nor the shared year matches a row, index 0 stays selected.
        ' Because of the sort order, that is the current year when one exists.
        Dim targetYearId As String = If(Not String.IsNullOrEmpty(SelectedFinancialYearId), SelectedFinancialYearId, Class_sharedData.financialYear)
        Dim targetRowIndex As Integer = 0

        For Each row As DataRow In dt.Rows
            Dim yearId As String = row("id").ToString()
            ' Missing dates are shown and returned as today's date.
            Dim startDate As Date = If(IsDBNull(row("start_date")), Date.Today, Convert.ToDateTime(row("start_date")))
            Dim endDate As Date = If(IsDBNull(row("end_date")), Date.Today, Convert.ToDateTime(row("end_date")))
            Dim currentYear As Boolean = Val(row("current_year").ToString()) = 1
            Dim isClosed As Boolean = False
            ' A bit column comes back as Boolean and goes through CBool. Any other type counts as
            ' closed only when its text evaluates to 1.
            If Not IsDBNull(row("is_closed")) Then
                If TypeOf row("is_closed") Is Boolean Then
                    isClosed = CBool(row("is_closed"))
                Else
                    isClosed = Val(row("is_closed").ToString()) = 1
                End If
            End If

            ' A range from 01/01/2023 to 31/12/2023 gives "2023"; a range from 01/07/2023 to
            ' 30/06/2024 gives "2023 - 2024".
            Dim displayYear As String = If(startDate.Year = endDate.Year,
                startDate.Year.ToString(),
                String.Format("{0} - {1}", startDate.Year, endDate.Year))

            Dim statusText As String
            ' Current takes precedence over Closed in the status text, though the tuple still
            ' carries the real isClosed value.
            If currentYear Then
                statusText = If(IsArabic, "الحالية", "Current")
            ElseIf isClosed Then
                statusText = If(IsArabic, "مغلقة", "Closed")
            Else
                statusText = If(IsArabic, "مفتوحة", "Open")
            End If

            Dim newRowIndex As Integer = records_Gridview.Rows.Add(
                yearId,
                displayYear,
                startDate.ToString("dd/MM/yyyy"),
                endDate.ToString("dd/MM/yyyy"),
                statusText)

            Dim gridRow As DataGridViewRow = records_Gridview.Rows(newRowIndex)
            ' ConfirmSelection reads this tuple to get typed dates and the closed flag instead of
            ' parsing the grid's text.
            gridRow.Tag = Tuple.Create(yearId, displayYear, startDate, endDate, isClosed)

            If currentYear Then
                gridRow.Cells("status").Style.ForeColor = Color.DarkGreen
                gridRow.Cells("status").Style.Font = New Font(records_Gridview.DefaultCellStyle.Font, FontStyle.Bold)
            ElseIf isClosed Then
                gridRow.Cells("status").Style.ForeColor = Color.DimGray
            End If

            ' If several rows share the target id, the last one wins.
            If Not String.IsNullOrEmpty(targetYearId) AndAlso yearId = targetYearId Then
                targetRowIndex = newRowIndex
            End If
        Next

        If records_Gridview.Rows.Count > 0 Then
            records_Gridview.ClearSelection()
            records_Gridview.Rows(targetRowIndex).Selected = True
            ' The current cell is set on the visible name column, because a hidden cell cannot
            ' become current.
            records_Gridview.CurrentCell = records_Gridview.Rows(targetRowIndex).Cells("fy_name")
        End If
    End Sub

    Private Sub ConfirmSelection()
        ' The prompt appears only when there is neither a selected row nor a current row.
        If records_Gridview.SelectedRows.Count = 0 AndAlso records_Gridview.CurrentRow Is Nothing Then
            MessageBox.Show(If(IsArabic, "يرجى اختيار سنة مالية.", "Please select a financial year."), If(IsArabic, "السنة المالية", "Financial Year"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        Dim targetRow As DataGridViewRow = If(records_Gridview.SelectedRows.Count > 0,
            records_Gridview.SelectedRows(0),
            records_Gridview.CurrentRow)

        ' Without a tuple, only the id and label are set. The dates and closed flag keep their
        ' earlier values.
        Dim rowData As Object = TryCast(targetRow.Tag, Tuple(Of String, String, Date, Date, Boolean))
        If rowData IsNot Nothing Then
            SelectedFinancialYearId = CStr(rowData.Item1)
            SelectedFinancialYearLabel = CStr(rowData.Item2)
            SelectedStartDate = CDate(rowData.Item3)
            SelectedEndDate = CDate(rowData.Item4)
            SelectedIsClosed = CBool(rowData.Item5)
        Else
            SelectedFinancialYearId = targetRow.Cells("id").Value?.ToString()
            SelectedFinancialYearLabel = targetRow.Cells("fy_name").Value?.ToString()
        End If

        ' The shared year changes only here, on confirmation.
        Class_sharedData.financialYear = SelectedFinancialYearId
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub selectbtn_Click(sender As Object, e As EventArgs) Handles selectbtn.Click
        ConfirmSelection()
    End Sub

    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub records_Gridview_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles records_Gridview.CellDoubleClick
        ' A double-click on the column header has RowIndex -1 and is ignored.
        If e.RowIndex < 0 Then Return
        ConfirmSelection()
    End Sub

    Private Sub FinancialYearSelectionForm_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Suppressing the key press keeps the grid from also acting on Enter, such as moving
            ' to the next row, before the selection is read.
            e.SuppressKeyPress = True
            ConfirmSelection()
        ElseIf e.KeyCode = Keys.Escape Then
            ' Cancelling leaves the Selected properties and the shared year as they were.
            Me.DialogResult = DialogResult.Cancel
            Me.Close()
        End If
    End Sub
End Class
