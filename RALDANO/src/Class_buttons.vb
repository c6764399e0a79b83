' Adds localized Edit and Delete button columns to a DataGridView and puts them last in the
' display order. A CellFormatting handler tied to the Class_buttons instance colours them.
' HideColumns hides a fixed set of columns by name.
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms


Public Class Class_buttons
    Public btn As New DataGridViewButtonColumn
    Public delBtn As New DataGridViewButtonColumn
    ''' <summary>
    ''' Existing 'btn' and 'delBtn' columns are removed first, so repeated calls, for example after
    ''' rebinding, leave exactly one of each.
    ''' </summary>
    Public Sub add_buttons(grid As DataGridView)
        If grid.Columns.Contains("btn") Then
            grid.Columns.Remove("btn")
        End If
        If grid.Columns.Contains("delBtn") Then
            grid.Columns.Remove("delBtn")
        End If

        ' Setup 'Edit' button column
        Dim editBtnColumn As New DataGridViewButtonColumn()
        editBtnColumn.Name = "btn"
        editBtnColumn.UseColumnTextForButtonValue = True
        ' Flat style lets the BackColor that FormatButtons sets show on the button face.
        editBtnColumn.FlatStyle = FlatStyle.Flat
        editBtnColumn.Width = 70
        editBtnColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        ' The language is read on each call, so the texts change only when add_buttons runs again.
        If Class_sharedData.Language = "AR" Then
            editBtnColumn.HeaderText = "تعديل"
            editBtnColumn.Text = "تعديل"
        Else
            editBtnColumn.HeaderText = "Edit"
            editBtnColumn.Text = "Edit"
        End If


        ' Setup 'Delete' button column
        Dim deleteBtnColumn As New DataGridViewButtonColumn()
        deleteBtnColumn.Name = "delBtn"
        deleteBtnColumn.UseColumnTextForButtonValue = True
        deleteBtnColumn.FlatStyle = FlatStyle.Flat
        deleteBtnColumn.Width = 70
        deleteBtnColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        If Class_sharedData.Language = "AR" Then
            deleteBtnColumn.HeaderText = "حذف"
            deleteBtnColumn.Text = "حذف"
        Else
            deleteBtnColumn.HeaderText = "Delete"
            deleteBtnColumn.Text = "Delete"
        End If

        ' Add both columns
        grid.Columns.Add(editBtnColumn)
        grid.Columns.Add(deleteBtnColumn)

        ' Set column order - delete button last, edit button second last
        grid.Columns("delBtn").DisplayIndex = grid.Columns.Count - 1
        ' With 5 data columns the count becomes 7, so delBtn gets display index 6 and btn gets 5.
        grid.Columns("btn").DisplayIndex = grid.Columns.Count - 2

        ' Keep your other column sizing settings
        grid.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        grid.ScrollBars = ScrollBars.Both

        ' Remove handler if already added (to avoid duplicates)
        RemoveHandler grid.CellFormatting, AddressOf FormatButtons
        ' Add formatting handler
        AddHandler grid.CellFormatting, AddressOf FormatButtons
    End Sub

    ''' <summary>
    ''' RemoveHandler in add_buttons removes only this instance's delegate. Header cells (row -1)
    ''' skip the bounds block and fail the RowIndex &gt;= 0 checks, so they are left unstyled.
    ''' </summary>
    Private Sub FormatButtons(sender As Object, e As DataGridViewCellFormattingEventArgs)
        Dim grid = CType(sender, DataGridView)
        Dim editColumn = grid.Columns("btn")
        Dim deleteColumn = grid.Columns("delBtn")

        ' Check row bounds
        If e.RowIndex >= 0 AndAlso e.RowIndex < grid.Rows.Count Then
            ' Button cells fall through to the column checks below, and a button column other than
            ' btn or delBtn matches neither branch.
            Dim cell = grid.Rows(e.RowIndex).Cells(e.ColumnIndex)

            ' Non-button cells keep the grid's default colors
            If Not TypeOf cell Is DataGridViewButtonCell Then
                Dim targetCellStyle = e.CellStyle
                targetCellStyle.BackColor = grid.DefaultCellStyle.BackColor
                targetCellStyle.ForeColor = grid.DefaultCellStyle.ForeColor
                Exit Sub
            End If
        End If

        ' Format only 'btn' (Edit button) column cells
        If editColumn IsNot Nothing AndAlso e.ColumnIndex = editColumn.Index AndAlso e.RowIndex >= 0 Then
            e.CellStyle.BackColor = Color.FromArgb(100, 88, 255)
            e.CellStyle.ForeColor = Color.Black                        ' Black text
            e.CellStyle.Font = New Font("Arial", 10, FontStyle.Bold)
            ' Format only 'delBtn' (Delete button) column cells
        ElseIf deleteColumn IsNot Nothing AndAlso e.ColumnIndex = deleteColumn.Index AndAlso e.RowIndex >= 0 Then
            e.CellStyle.BackColor = Color.FromArgb(255, 87, 34)  ' Red
            e.CellStyle.ForeColor = Color.White                        ' White text
            e.CellStyle.Font = New Font("Arial", 10, FontStyle.Bold)
        End If
    End Sub
    ''' <summary>
    ''' Names missing from the grid are skipped. Hidden columns stay in the grid, and their cell
    ''' values can still be read.
    ''' </summary>
    Public Sub HideColumns(grid As DataGridView)
        If grid.Columns.Contains("Id") Then grid.Columns("Id").Visible = False
        If grid.Columns.Contains("Unit_code") Then grid.Columns("Unit_code").Visible = False
        If grid.Columns.Contains("code") Then grid.Columns("code").Visible = False
        If grid.Columns.Contains("company") Then grid.Columns("company").Visible = False
        If grid.Columns.Contains("branch") Then grid.Columns("branch").Visible = False
        If grid.Columns.Contains("recordType") Then grid.Columns("recordType").Visible = False
        If grid.Columns.Contains("status") Then grid.Columns("status").Visible = False
    End Sub

End Class
