' Writes the rows of the invoice font settings grid to the invoice_Font_Settings table, one record
' per field name and selected voucher. SaveInvoiceFontSettings first checks the form's
' userPermission and commits any pending cell edit. For each filled row it reads the cell values,
' using defaults for empty cells, looks for an existing record and then either updates it or
' inserts a new one. The lookup and the write share the parameter collection of obj.cmd, so it is
' cleared and refilled before each statement. Results and errors are shown only when showMessage
' is True.
Partial Class InvoiceFormat_settings
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Save invoice font settings to database
    ''' </summary>
    Public Sub SaveInvoiceFontSettings(Optional ByVal showMessage As Boolean = False)
        ' An exception on any row ends the loop, so later rows are not saved and no success
        ' message appears.
        Try
            ' ═══════ PERMISSION CHECK: Block edit if user has read-only access ═══════
            If userPermission = "deny" OrElse userPermission = "read" Then
                ' When showMessage is False, a caller without edit rights gets a silent return.
                If showMessage Then
                    MessageBox.Show(Class_MessageHelper.EditNotAllowdMessage)
                End If
                Return
            End If

            ' End any pending edit in the DataGridView
            InvoiceFontSettingsGrid.EndEdit()

            ' Check if grid has any rows
            If InvoiceFontSettingsGrid.Rows.Count = 0 Then
                ' With no rows there is nothing to save, and no success message is shown even when
                ' showMessage is True.
                Return
            End If

            ' Picks the SQL form for every statement below. True uses bracket-quoted names, passes
            ' the IDs unchanged and sends a formatted date string. False uses double-quoted
            ' public-schema names, passes the IDs through Val and sends DateTime values.
            Dim isDefaultServer As Boolean = Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server
            ' Counts only rows actually written, skipping the new-row placeholder and rows with a
            ' blank field name.
            Dim savedCount As Integer = 0

            ' Get current date and time
            Dim currentDate As String = DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss")

            ' Check if voucher is selected (for voucher-specific settings)
            Dim voucherId As Integer = GetSelectedVoucherId()

            For Each row As DataGridViewRow In InvoiceFontSettingsGrid.Rows
                If row.IsNewRow Then Continue For

                ' The null-conditional ?. turns a missing value into Nothing. The next line skips
                ' it, along with names that trim to empty.
                Dim fieldName As String = row.Cells("fieldNameCol").Value?.ToString().Trim()
                If String.IsNullOrEmpty(fieldName) Then Continue For

                ' Each style cell falls back to its default only when the value is Nothing, so an
                ' empty string is saved as an empty string.
                Dim fontName As String = If(row.Cells("fontCol").Value Is Nothing, "Arial", row.Cells("fontCol").Value.ToString().Trim())
                Dim fontSize As Integer = 10
                ' A cell holding "14" saves 14, while a cell that is Nothing keeps 10 without
                ' parsing.
                If row.Cells("fontSizeCol").Value IsNot Nothing Then
                    ' If parsing fails, TryParse sets fontSize to 0, so the default 10 is restored;
                    ' for example, "12pt" saves 10.
                    If Not Integer.TryParse(row.Cells("fontSizeCol").Value.ToString(), fontSize) Then fontSize = 10
                End If
                Dim fontStyle As String = If(row.Cells("fontStyleCol").Value Is Nothing, "Regular", row.Cells("fontStyleCol").Value.ToString().Trim())
                Dim fontColor As String = If(row.Cells("fontColorCol").Value Is Nothing, "Black", row.Cells("fontColorCol").Value.ToString().Trim())
                Dim backColor As String = If(row.Cells("backColorCol").Value Is Nothing, "Transparent", row.Cells("backColorCol").Value.ToString().Trim())

                Dim dt As DataTable

                ' Check if the record exists (considering voucher)
                obj.cmd.Parameters.Clear()
                ' The voucher match is NULL-safe. With no voucher selected (ID 0 or below) the
                ' parameter is DBNull, so only rows whose voucher_name is NULL match. This keeps
                ' general and voucher-specific settings for the same field apart.
                If isDefaultServer Then
                    obj.cmd.Parameters.AddWithValue("@company", CompanyId)
                    obj.cmd.Parameters.AddWithValue("@branch", BranchId)
                    obj.cmd.Parameters.AddWithValue("@field_name", fieldName)
                    obj.cmd.Parameters.AddWithValue("@voucher_name", If(voucherId <= 0, DBNull.Value, voucherId))
                    ' The company and branch condition comes from GetCompanyBranchFilter as text.
                    ' The UPDATE below uses the same filter, so it targets the record found here.
                    dt = obj.gettable("SELECT [Id] FROM [invoice_Font_Settings] WHERE " & GetCompanyBranchFilter("") & " AND [field_name] = @field_name AND ([voucher_name] = @voucher_name OR (@voucher_name IS NULL AND [voucher_name] IS NULL))")
                Else
                    obj.cmd.Parameters.AddWithValue("@company", Val(CompanyId))
                    obj.cmd.Parameters.AddWithValue("@branch", Val(BranchId))
                    obj.cmd.Parameters.AddWithValue("@field_name", fieldName)
                    obj.cmd.Parameters.AddWithValue("@voucher_name", If(voucherId <= 0, DBNull.Value, voucherId))
                    dt = obj.gettable("SELECT id FROM public.""invoice_Font_Settings"" WHERE " & GetCompanyBranchFilter("") & " AND field_name = @field_name AND (voucher_name = @voucher_name OR (@voucher_name IS NULL AND voucher_name IS NULL))")
                End If

                ' Clearing drops the lookup's parameters before the write's set is added, because
                ' both statements run through the same obj.cmd.
                obj.cmd.Parameters.Clear()

                If isDefaultServer Then
                    obj.cmd.Parameters.AddWithValue("@company", CompanyId)
                    obj.cmd.Parameters.AddWithValue("@branch", BranchId)
                    obj.cmd.Parameters.AddWithValue("@voucher_name", If(voucherId <= 0, DBNull.Value, voucherId))
                    obj.cmd.Parameters.AddWithValue("@field_name", fieldName)
                    obj.cmd.Parameters.AddWithValue("@font", fontName)
                    obj.cmd.Parameters.AddWithValue("@fontSize", fontSize)
                    obj.cmd.Parameters.AddWithValue("@fontStyle", fontStyle)
                    obj.cmd.Parameters.AddWithValue("@fontColor", fontColor)
                    obj.cmd.Parameters.AddWithValue("@BackColor", backColor)
                    obj.cmd.Parameters.AddWithValue("@username", UserId)
                    obj.cmd.Parameters.AddWithValue("@editeddate", currentDate)

                    ' A dt that is Nothing is treated like no match, so the row is inserted.
                    If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
                        ' Update existing record
                        obj.execon("UPDATE [invoice_Font_Settings] SET [font]=@font, [fontSize]=@fontSize, [fontStyle]=@fontStyle, [fontColor]=@fontColor, [BackColor]=@BackColor, [username]=@username, [editeddate]=@editeddate WHERE " & GetCompanyBranchFilter("") & " AND [field_name]=@field_name AND ([voucher_name] = @voucher_name OR (@voucher_name IS NULL AND [voucher_name] IS NULL))")
                    Else
                        ' Insert new record
                        obj.cmd.Parameters.AddWithValue("@date", currentDate)
                        ' @date is bound only on insert, so the creation date stays fixed on later
                        ' saves while editeddate changes on each save.
                        obj.execon("INSERT INTO [invoice_Font_Settings] ([company], [branch], [voucher_name], [field_name], [font], [fontSize], [fontStyle], [fontColor], [BackColor], [username], [editeddate], [date]) VALUES (@company, @branch, @voucher_name, @field_name, @font, @fontSize, @fontStyle, @fontColor, @BackColor, @username, @editeddate, @date)")
                    End If
                Else
                    obj.cmd.Parameters.AddWithValue("@company", Val(CompanyId))
                    obj.cmd.Parameters.AddWithValue("@branch", Val(BranchId))
                    obj.cmd.Parameters.AddWithValue("@voucher_name", If(voucherId <= 0, DBNull.Value, voucherId))
                    obj.cmd.Parameters.AddWithValue("@field_name", fieldName)
                    obj.cmd.Parameters.AddWithValue("@font", fontName)
                    obj.cmd.Parameters.AddWithValue("@fontSize", fontSize)
                    obj.cmd.Parameters.AddWithValue("@fontStyle", fontStyle)
                    obj.cmd.Parameters.AddWithValue("@fontColor", fontColor)
                    obj.cmd.Parameters.AddWithValue("@BackColor", backColor)
                    obj.cmd.Parameters.AddWithValue("@username", Val(UserId))
                    ' On this server editeddate is bound as a DateTime instead of the formatted
                    ' string used in the other branch.
                    obj.cmd.Parameters.AddWithValue("@editeddate", DateTime.Now)

                    If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
                        ' Update existing record
                        obj.execon("UPDATE public.""invoice_Font_Settings"" SET font=@font, ""fontSize""=@fontSize, ""fontStyle""=@fontStyle, ""fontColor""=@fontColor, ""BackColor""=@BackColor, username=@username, editeddate=@editeddate WHERE " & GetCompanyBranchFilter("") & " AND field_name=@field_name AND (voucher_name = @voucher_name OR (@voucher_name IS NULL AND voucher_name IS NULL))")
                    Else
                        ' Insert new record
                        obj.cmd.Parameters.AddWithValue("@date", DateTime.Now)
                        obj.execon("INSERT INTO public.""invoice_Font_Settings"" (company, branch, voucher_name, field_name, font, ""fontSize"", ""fontStyle"", ""fontColor"", ""BackColor"", username, editeddate, date) VALUES (@company, @branch, @voucher_name, @field_name, @font, @fontSize, @fontStyle, @fontColor, @BackColor, @username, @editeddate, @date)")
                    End If
                End If

                ' Incremented for both updates and inserts, so the message reports rows written,
                ' not rows created.
                savedCount += 1
            Next

            If showMessage Then
                ' Any language other than "AR" gets the English text. For example, three saved
                ' rows show "Successfully saved (3) invoice font setting(s).".
                Dim savedMessage As String = If(language <> "AR", $"Successfully saved ({savedCount}) invoice font setting(s).", $"تم حفظ إعدادات الخطوط ({savedCount}) بنجاح")
                MessageBox.Show(savedMessage, "Success", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            ' With showMessage False the exception is dropped, and the caller gets no sign that
            ' the save failed.
            If showMessage Then
                MessageBox.Show("Error saving font settings: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Try
    End Sub

End Class
