Imports System.Drawing.Text
Imports System.Collections.Generic

Partial Public Class InvoiceFormat_settings
    Inherits System.Windows.Forms.Form

#Region "Font Settings for Invoice Printout"
    ' Reset all font settings to defaults
    Private Sub ResetFontSettings_Click(sender As Object, e As EventArgs) Handles ResetFontSettings.Click
        Dim confirmText = If(language = "AR",
            "هل أنت متأكد من استعادة إعدادات الخطوط الافتراضية؟ سيتم مسح الإعدادات الحالية.",
            "Are you sure you want to reset font settings to defaults? Current settings will be replaced.")
        If MessageBox.Show(confirmText, "Confirm Reset", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            Try
                ' The boolean chooses between two SQL dialects. Rows equal to each other use the
                ' bracket-quoted table, and any other server uses the double-quoted PostgreSQL
                ' names in the public schema. The reset and delete handlers repeat this split.
                Dim isDefaultServer = (Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server)
                Dim selectedVoucherId As Integer = GetSelectedVoucherId()

                ' obj.cmd is shared by every query in the form, so parameters left over from an
                ' earlier call must be removed before this delete adds its own.
                obj.cmd.Parameters.Clear()
                If isDefaultServer Then
                    obj.cmd.Parameters.AddWithValue("@company", CompanyId)
                    obj.cmd.Parameters.AddWithValue("@branch", BranchId)
                    ' A voucher id of 0 or less is sent as NULL, so the delete removes only rows
                    ' with no voucher. For example, id 0 clears rows whose voucher_name is NULL,
                    ' while id 5 clears only rows whose voucher_name is 5.
                    obj.cmd.Parameters.AddWithValue("@voucher_name", If(selectedVoucherId <= 0, DBNull.Value, CType(selectedVoucherId, Object)))
                    obj.execon("DELETE FROM [invoice_Font_Settings] WHERE " & GetCompanyBranchFilter("") & " AND ([voucher_name] = @voucher_name OR (@voucher_name IS NULL AND [voucher_name] IS NULL))")
                Else
                    ' Val turns the ids into numbers on this branch: "12" becomes 12, and an empty
                    ' or non-numeric id becomes 0.
                    obj.cmd.Parameters.AddWithValue("@company", Val(CompanyId))
                    obj.cmd.Parameters.AddWithValue("@branch", Val(BranchId))
                    obj.cmd.Parameters.AddWithValue("@voucher_name", If(selectedVoucherId <= 0, DBNull.Value, CType(selectedVoucherId, Object)))
                    obj.execon("DELETE FROM public.""invoice_Font_Settings"" WHERE " & GetCompanyBranchFilter("") & " AND (voucher_name = @voucher_name OR (@voucher_name IS NULL AND voucher_name IS NULL))")
                End If

                ' Reinsert defaults and reload grid
                InsertDefaultInvoiceFontSettings(selectedVoucherId)
                ' The order is delete, then insert defaults, then reload, so the grid shows the
                ' freshly inserted rows with their new Ids.
                LoadInvoiceFontSettings()

            Catch ex As Exception
                ' A failure at any step skips the steps after it, so the grid is not reloaded.
                MessageBox.Show("Error resetting defaults: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    ' Ignore grid data errors
    Private Sub InvoiceFontSettingsGrid_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles InvoiceFontSettingsGrid.DataError
        ' Cancelling stops the grid from showing its own error dialog, for example when a combo
        ' cell holds a value missing from its column's Items.
        e.Cancel = True
    End Sub

    ' Handle dirty state changes for immediate grid updates
    Private Sub InvoiceFontSettingsGrid_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles InvoiceFontSettingsGrid.CurrentCellDirtyStateChanged
        If InvoiceFontSettingsGrid.IsCurrentCellDirty Then
            ' Committing at once moves a combo selection into the cell value straight away, so
            ' CellValueChanged fires now rather than when the cell loses focus.
            InvoiceFontSettingsGrid.CommitEdit(DataGridViewDataErrorContexts.Commit)
            ' Force refresh of the entire row
            If InvoiceFontSettingsGrid.CurrentCell IsNot Nothing Then
                ' Invalidating the row repaints it, which raises CellFormatting again so the
                ' preview cell picks up the new setting.
                InvoiceFontSettingsGrid.InvalidateRow(InvoiceFontSettingsGrid.CurrentCell.RowIndex)
            End If
        End If
    End Sub

    ' Handle cell value changed for refresh
    Private Sub InvoiceFontSettingsGrid_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles InvoiceFontSettingsGrid.CellValueChanged
        ' Force refresh of the entire row
        If e.RowIndex >= 0 Then
            ' Header cells report row -1 and have no row to repaint.
            InvoiceFontSettingsGrid.InvalidateRow(e.RowIndex)
        End If
    End Sub

    'this section is for the preview update when font setting changes
    Private Sub InvoiceFontSettingsGrid_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles InvoiceFontSettingsGrid.CellFormatting
        Try
            ' Handle row data validation and preview updates
            If e.RowIndex >= 0 AndAlso e.RowIndex < InvoiceFontSettingsGrid.Rows.Count Then
                ' The row is typed as Object, so IsNewRow and Cells are resolved at run time.
                Dim row As Object = InvoiceFontSettingsGrid.Rows(e.RowIndex)
                If row.IsNewRow Then Return

                ' Validate and sanitize data in the row, especially in preview column
                If InvoiceFontSettingsGrid.Columns(e.ColumnIndex).Name = "previewCol" Then
                    ' Get values, using defaults if null
                    Dim fontName As String = If(row.Cells("fontCol").Value IsNot Nothing, row.Cells("fontCol").Value.ToString(), "Arial")
                    Dim fontSize As Single = 10.0F
                    If row.Cells("fontSizeCol").Value IsNot Nothing Then
                        ' If the text does not parse, TryParse sets fontSize to 0, which the clamp
                        ' below then lifts to 6.
                        Single.TryParse(row.Cells("fontSizeCol").Value.ToString(), fontSize)
                    End If
                    ' Sizes are clamped to 6–14 so the preview fits the row. For example, "20"
                    ' shows at 14, "abc" at 6 and "8" at 8.
                    If fontSize < 6.0F Then fontSize = 6.0F
                    If fontSize > 14.0F Then fontSize = 14.0F

                    Dim fontStyle As FontStyle = FontStyle.Regular
                    Dim fontStyleText As String = If(row.Cells("fontStyleCol").Value IsNot Nothing, row.Cells("fontStyleCol").Value.ToString(), "Regular")
                    ' Only these exact texts set a style, and any other text leaves Regular.
                    Select Case fontStyleText
                        Case "Bold"
                            fontStyle = FontStyle.Bold
                        Case "Italic"
                            fontStyle = FontStyle.Italic
                        Case "Bold, Italic"
                            fontStyle = FontStyle.Bold Or FontStyle.Italic
                    End Select

                    ' Update the preview cell style to show the settings with fallback
                    e.CellStyle.Font = GetPreviewFont(fontName, fontSize, fontStyle)

                    ' Set colors with validation
                    Dim foreColor As String = If(row.Cells("fontColorCol").Value IsNot Nothing, row.Cells("fontColorCol").Value.ToString(), "Black")
                    ' An unrecognised name gives a color whose IsKnownColor is False, so the grid
                    ' keeps its normal text color.
                    Dim foreColorObj As Color = Color.FromName(foreColor)
                    If foreColorObj.IsKnownColor Then
                        e.CellStyle.ForeColor = foreColorObj
                    End If

                    Dim backColor As String = If(row.Cells("backColorCol").Value IsNot Nothing, row.Cells("backColorCol").Value.ToString(), "Transparent")
                    ' "Transparent", and a missing value (which becomes "Transparent"), are both
                    ' painted white instead of being looked up.
                    If backColor <> "Transparent" Then
                        Dim backColorObj As Color = Color.FromName(backColor)
                        If backColorObj.IsKnownColor Then
                            e.CellStyle.BackColor = backColorObj
                        End If
                    Else
                        e.CellStyle.BackColor = Color.White ' Default background
                    End If

                    ' The displayed value is replaced on every paint, so the stored cell text
                    ' never shows in the preview column.
                    e.Value = If(language = "AR", "معاينة النص 123", "Sample Text 123")

                End If
            End If

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Fonts built for the preview are shared by every cell with the same settings, and they are
    ''' disposed only when the form closes.
    ''' </summary>
    Private ReadOnly previewFontCache As New Dictionary(Of String, Font)

    Private Function GetPreviewFont(fontName As String, fontSize As Single, style As FontStyle) As Font
        ' The key joins name, size and style. Arial at 10.5 Bold gives "Arial|10.5|1", and the
        ' invariant culture keeps the decimal point regardless of system locale.
        Dim key As String = fontName & "|" & fontSize.ToString(System.Globalization.CultureInfo.InvariantCulture) & "|" & CInt(style).ToString()
        Dim cached As Font = Nothing
        If Not previewFontCache.TryGetValue(key, cached) Then
            Try
                cached = New Font(fontName, fontSize, style)
            Catch
                ' The Arial fallback is stored under the requested name's key, so an unknown font
                ' fails only once instead of on every repaint.
                cached = New Font("Arial", fontSize, style) ' Fallback to Arial if font not found
            End Try
            previewFontCache(key) = cached
        End If
        Return cached
    End Function

    ''' <summary>
    ''' The cached fonts are disposed here, so nothing may paint the grid with them after the form
    ''' has closed.
    ''' </summary>
    Private Sub InvoiceFormat_settings_PreviewFontsClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        For Each cachedFont As Font In previewFontCache.Values
            cachedFont.Dispose()
        Next
        ' Clearing the dictionary stops it from returning fonts that have already been disposed.
        previewFontCache.Clear()
    End Sub

    Private Sub InvoiceFontSettingsGrid_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles InvoiceFontSettingsGrid.CellContentClick
        Try
            ' Clicks on headers report index -1 and are ignored.
            If (e.RowIndex >= 0) AndAlso (e.ColumnIndex >= 0) Then
                ' Only the delete button column is handled, and clicks in any other column do
                ' nothing.
                Select Case InvoiceFontSettingsGrid.Columns(e.ColumnIndex).Name

                    Case "delBtn"
                        ' The delete goes ahead only when userPermission is "full permission" or
                        ' empty. Any other value shows the not-allowed message.
                        If userPermission <> "full permission" AndAlso userPermission <> "" Then
                            MessageBox.Show(Class_MessageHelper.DeleteNotAllowdMessage)
                        Else
                            Dim row As Object = InvoiceFontSettingsGrid.Rows(e.RowIndex)
                            ' The grid's placeholder new row has no stored settings, so it is
                            ' skipped.
                            If row.IsNewRow Then Return

                            Dim fieldName As String = row.Cells("fieldNameCol").Value?.ToString() ' This stores the actual field name
                            ' A row with no field name has nothing to delete in the database, so
                            ' it is only removed from the grid.
                            If Not String.IsNullOrEmpty(fieldName) Then
                                ' Confirm deletion
                                Dim confirmText = If(language = "AR",
                                        String.Format("هل أنت متأكد من حذف إعدادات الخط للحقل ({0})؟", fieldName),
                                        String.Format("Are you sure you want to delete font settings for '{0}'?", fieldName))
                                If MessageBox.Show(confirmText, "Confirm Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                                    Dim isDefaultServer = (Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server)
                                    Dim selectedVoucherId As Integer = GetSelectedVoucherId()

                                    ' The command is shared, so the parameters are cleared before
                                    ' the delete adds its own.
                                    obj.cmd.Parameters.Clear()
                                    If isDefaultServer Then
                                        obj.cmd.Parameters.AddWithValue("@company", CompanyId)
                                        obj.cmd.Parameters.AddWithValue("@branch", BranchId)
                                        obj.cmd.Parameters.AddWithValue("@field_name", fieldName)
                                        ' The voucher rule matches the reset handler: an id of 0
                                        ' or less targets rows with a NULL voucher_name.
                                        obj.cmd.Parameters.AddWithValue("@voucher_name", If(selectedVoucherId <= 0, DBNull.Value, CType(selectedVoucherId, Object)))
                                        ' The delete is narrowed by field name and voucher, so it
                                        ' removes only this field's row for the current voucher.
                                        obj.execon("DELETE FROM [invoice_Font_Settings] WHERE " & GetCompanyBranchFilter("") & " AND [field_name] = @field_name AND ([voucher_name] = @voucher_name OR (@voucher_name IS NULL AND [voucher_name] IS NULL))")
                                    Else
                                        obj.cmd.Parameters.AddWithValue("@company", Val(CompanyId))
                                        obj.cmd.Parameters.AddWithValue("@branch", Val(BranchId))
                                        obj.cmd.Parameters.AddWithValue("@field_name", fieldName)
                                        obj.cmd.Parameters.AddWithValue("@voucher_name", If(selectedVoucherId <= 0, DBNull.Value, CType(selectedVoucherId, Object)))
                                        obj.execon("DELETE FROM public.""invoice_Font_Settings"" WHERE " & GetCompanyBranchFilter("") & " AND field_name = @field_name AND (voucher_name = @voucher_name OR (@voucher_name IS NULL AND voucher_name IS NULL))")
                                    End If
                                    ' After the reload, if this was the last row for the voucher,
                                    ' LoadInvoiceFontSettings inserts the defaults again.
                                    LoadInvoiceFontSettings()
                                End If
                            Else
                                ' Remove empty new row
                                InvoiceFontSettingsGrid.Rows.RemoveAt(e.RowIndex)
                            End If
                        End If
                End Select
            End If
        Catch ex As Exception
            ' Database errors and errors in the confirmation step both end here.
            MessageBox.Show("Error deleting row: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region
End Class
