' Lists the print fields of the voucher type chosen in the combo and lets the user mark each one
' as kept in the report format or shown on the invoice; it also builds the columns of the font
' settings grid. Changing the combo calls EnsureInvoicePrintFields, then
' LoadInvoicePrintFieldsGrid, then LoadInvoiceFontSettings, in that order. Each query uses SQL
' Server bracket syntax when the selected server equals the default server, and PostgreSQL
' public-schema syntax otherwise. Each query is also restricted by GetCompanyBranchFilter. The
' click handler keeps the two checkboxes of a row opposite, and for Client, Header and Terms
' format fields it moves the other fields of the same group back to Report Format.
Imports System.Data.OleDb
Imports System.Drawing.Text
Imports CrystalDecisions.Shared
Imports Npgsql
Imports System.Drawing.Printing
Partial Public Class InvoiceFormat_settings
    Inherits Form

    ''' <summary>
    ''' Finds the voucher whose English or Arabic name equals the combo text, then adds one grid row
    ''' per print field: the label, the Report Format flag and the Show on Invoice flag. The grid is
    ''' cleared before the empty-text check, so a blank combo leaves the grid empty.
    ''' </summary>
    Private Sub LoadInvoicePrintFieldsGrid()
        Try
            ' Clears parameters left on the shared command by earlier calls, so they are not sent
            ' with this query.
            obj.cmd.Parameters.Clear()
            records_Gridview.Rows.Clear()

            Dim selectedVoucherName As String = voucherType_combo.Text.Trim()
            If String.IsNullOrEmpty(selectedVoucherName) Then Exit Sub

            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                ' Both name columns are matched so the combo text works in either language, and
                ' the Arabic UI sorts by the Arabic field name. Single quotes are doubled so a
                ' name such as O'Neil stays inside the string literal.
                If language = "AR" Then
                    obj.gettable("SELECT [fields_en], [fields_ar], [require] FROM [invoicePrintFields] A INNER JOIN [voucher_type_master] B ON A.[voucher_name] = B.id " &
                     "WHERE (B.[voucher_name_ar] = N'" & selectedVoucherName.Replace("'", "''") & "' OR B.[voucher_name] = N'" & selectedVoucherName.Replace("'", "''") & "') AND " &
                     GetCompanyBranchFilter("A") & " ORDER BY [fields_ar]")
                Else
                    obj.gettable("SELECT [fields_en], [fields_ar], [require] FROM [invoicePrintFields] A INNER JOIN [voucher_type_master] B ON A.[voucher_name] = B.id " &
                     "WHERE (B.[voucher_name] = N'" & selectedVoucherName.Replace("'", "''") & "' OR B.[voucher_name_ar] = N'" & selectedVoucherName.Replace("'", "''") & "') AND " &
                     GetCompanyBranchFilter("A") & " ORDER BY [fields_en]")
                End If
            Else
                If language = "AR" Then
                    ' The PostgreSQL branch runs the same query without brackets or the N prefix,
                    ' against lowercase public-schema tables.
                    obj.gettable("SELECT fields_en, fields_ar, require FROM public.invoiceprintfields A INNER JOIN public.voucher_type_master B ON A.voucher_name = B.id " &
                         "WHERE (B.voucher_name_ar = '" & selectedVoucherName.Replace("'", "''") & "' OR B.voucher_name = '" & selectedVoucherName.Replace("'", "''") & "') AND " &
                         GetCompanyBranchFilter("A") & " ORDER BY fields_ar")
                Else
                    obj.gettable("SELECT fields_en, fields_ar, require FROM public.invoiceprintfields A INNER JOIN public.voucher_type_master B ON A.voucher_name = B.id " &
                         "WHERE (B.voucher_name = '" & selectedVoucherName.Replace("'", "''") & "' OR B.voucher_name_ar = '" & selectedVoucherName.Replace("'", "''") & "') AND " &
                         GetCompanyBranchFilter("A") & " ORDER BY fields_en")
                End If
            End If

            ' gettable leaves its result in obj.dt. If that is Nothing or has no rows, the grid
            ' stays empty.
            If obj.dt IsNot Nothing Then
                If obj.dt.Rows.Count > 0 Then
                    For i As Integer = 0 To (obj.dt.Rows.Count - 1)
                        Dim reportFormat As Boolean
                        Dim showOnInvoice As Boolean
                        ' The third column, require, decides the checkboxes. Only "yes" after
                        ' trimming, in any case, ticks Show on Invoice. For example " YES "
                        ' becomes "yes" and is shown, while "no", an empty value or DBNull (whose
                        ' ToString is empty) ticks Report Format instead.
                        Dim requireValue As String = If(obj.dt.Rows(i)(2) Is Nothing, "", obj.dt.Rows(i)(2).ToString().Trim.ToLower())
                        Select Case requireValue
                            Case "yes"
                                showOnInvoice = True
                                reportFormat = False
                            Case Else
                                showOnInvoice = False
                                reportFormat = True
                        End Select
                        Dim fieldLabel As String
                        ' The label comes from the column for the UI language and falls back to
                        ' the other column when it is null or blank. For example, with language
                        ' "AR" and fields_ar null, fields_en is shown.
                        If language = "AR" Then
                            If Not IsDBNull(obj.dt.Rows(i)(1)) AndAlso Not String.IsNullOrWhiteSpace(obj.dt.Rows(i)(1).ToString()) Then
                                fieldLabel = obj.dt.Rows(i)(1).ToString()
                            Else
                                fieldLabel = obj.dt.Rows(i)(0).ToString()
                            End If
                        Else
                            If Not IsDBNull(obj.dt.Rows(i)(0)) AndAlso Not String.IsNullOrWhiteSpace(obj.dt.Rows(i)(0).ToString()) Then
                                fieldLabel = obj.dt.Rows(i)(0).ToString()
                            Else
                                fieldLabel = obj.dt.Rows(i)(1).ToString()
                            End If
                        End If
                        ' The argument order must match the grid's column order, because the click
                        ' handler reads index 0 as the label, 1 as Report Format and 2 as Show on
                        ' Invoice.
                        records_Gridview.Rows.Add(fieldLabel, reportFormat, showOnInvoice)
                        ' Rows(i) is the row just added only because the grid was cleared at the
                        ' top of this method.
                        records_Gridview.Rows(i).Height = 40
                    Next
                    records_Gridview.AllowUserToDeleteRows = False
                End If
            End If
        Catch ex As Exception
            ' Any failure in the query or the loop ends up here, and rows added before the failure
            ' stay in the grid.
            MessageBox.Show("Error loading print fields: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Runs EnsureInvoicePrintFields for the chosen name before the grid is queried, so the load
    ''' sees whatever that call did for this voucher. The font settings are reloaded afterwards.
    ''' </summary>
    Private Sub voucherType_combo_SelectedValueChanged(sender As Object, e As EventArgs) Handles voucherType_combo.SelectedValueChanged
        Dim selectedText As String = voucherType_combo.Text.Trim()
        If String.IsNullOrEmpty(selectedText) Then Exit Sub
        EnsureInvoicePrintFields(selectedText)

        LoadInvoicePrintFieldsGrid()

        LoadInvoiceFontSettings()
    End Sub

''' <summary>
''' Clicks on the header row (RowIndex -1) are ignored. The Value comparisons with False are
''' late-bound, so an empty cell (Nothing) counts as unchecked.
''' </summary>
Private Sub records_Gridview_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles records_Gridview.CellContentClick
    With records_Gridview
        If e.RowIndex < 0 Then Exit Sub

        ' Handle "Report Format" checkbox (Column 1)
        If e.ColumnIndex = 1 Then
            ' Ticking an unticked Report Format clears Show on Invoice on the same row. Clicking a
            ' Report Format that is already ticked changes nothing here.
            If .Rows(e.RowIndex).Cells(1).Value = False Then
                .Rows(e.RowIndex).Cells(1).Value = True
                .Rows(e.RowIndex).Cells(2).Value = False ' Uncheck "Show on Invoice"
            End If
            Exit Sub
        End If

        ' Handle "Show on Invoice" checkbox (Column 2) - Single selection for Client/Header/Terms formats
        If e.ColumnIndex = 2 Then
            ' Ticking an unticked Show on Invoice clears Report Format on the same row. If the
            ' label belongs to a format group, the other rows of that group are then demoted.
            If .Rows(e.RowIndex).Cells(2).Value = False Then
                ' Uncheck all other "Show on Invoice" rows for Client/Header/Terms formats
                .Rows(e.RowIndex).Cells(1).Value = False ' Uncheck "Report Format"
                .Rows(e.RowIndex).Cells(2).Value = True  ' Check this one

                ' A missing label becomes an empty string, which none of the group tests accept,
                ' so no other rows are touched.
                Dim selectedFieldName As String = If(.Rows(e.RowIndex).Cells(0).Value Is Nothing, "", .Rows(e.RowIndex).Cells(0).Value.ToString())
                If IsClientFormat(selectedFieldName) Then
                    SetOtherClientFormats(records_Gridview, e.RowIndex)
                ElseIf IsHeaderFormat(selectedFieldName) Then
                    SetOtherHeaderFormats(records_Gridview, e.RowIndex)
                ElseIf IsTermsFormat(selectedFieldName) Then
                    SetOtherTermsFormats(records_Gridview, e.RowIndex)
                End If
            End If
        End If
    End With
End Sub

    ''' <summary>
    ''' Matches labels that begin with the English or Arabic Client Format prefix, after trimming
    ''' and ignoring case. For example, "client format 2" returns True and "New Client Format"
    ''' returns False.
    ''' </summary>
    Private Function IsClientFormat(fieldName As String) As Boolean
        If String.IsNullOrWhiteSpace(fieldName) Then Return False

        Dim normalized As String = fieldName.Trim()

        Return normalized.StartsWith("Client Format", StringComparison.OrdinalIgnoreCase) OrElse
               normalized.StartsWith("تنسيق العميل", StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' Same prefix test as IsClientFormat, but it accepts the English prefix and either of two
    ''' Arabic prefixes.
    ''' </summary>
    Private Function IsHeaderFormat(fieldName As String) As Boolean
        If String.IsNullOrWhiteSpace(fieldName) Then Return False

        Dim normalized As String = fieldName.Trim()

        Return normalized.StartsWith("Header Format", StringComparison.OrdinalIgnoreCase) OrElse
               normalized.StartsWith("تنسيق رأس الشركة", StringComparison.OrdinalIgnoreCase) OrElse
               normalized.StartsWith("ترويسة الفاتورة", StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' Unlike the other two tests, this one matches the phrase anywhere in the label. The English
    ''' phrase ignores case, while the Arabic phrase is matched with Contains, which is
    ''' case-sensitive and ordinal. For example, "Print Terms and Conditions" returns True.
    ''' </summary>
    Private Function IsTermsFormat(fieldName As String) As Boolean
        If String.IsNullOrWhiteSpace(fieldName) Then Return False

        Dim normalized As String = fieldName.Trim()

        Return normalized.IndexOf("Terms and Conditions", StringComparison.OrdinalIgnoreCase) >= 0 OrElse
               normalized.Contains("الشروط والأحكام")
    End Function

    ' Uncheck all other rows' "Show on Invoice" checkbox for Client format fields
    Private Sub SetOtherClientFormats(grid As DataGridView, selectedRowIndex As Integer)
        ' Every other Client Format row is set back to Report Format. The clicked row and rows
        ' without a label are skipped.
        For Each row As DataGridViewRow In grid.Rows
            If row.Index <> selectedRowIndex AndAlso row.Cells(0).Value IsNot Nothing Then
                Dim fieldName As String = row.Cells(0).Value.ToString()
                If IsClientFormat(fieldName) Then
                    row.Cells(1).Value = True
                    row.Cells(2).Value = False
                End If
            End If
        Next
    End Sub

    ' Uncheck all other rows' "Show on Invoice" checkbox for Header format fields
    Private Sub SetOtherHeaderFormats(grid As DataGridView, selectedRowIndex As Integer)
        ' Same demotion as SetOtherClientFormats, applied to rows that IsHeaderFormat accepts.
        For Each row As DataGridViewRow In grid.Rows
            If row.Index <> selectedRowIndex AndAlso row.Cells(0).Value IsNot Nothing Then
                Dim fieldName As String = row.Cells(0).Value.ToString()
                If IsHeaderFormat(fieldName) Then
                    row.Cells(1).Value = True
                    row.Cells(2).Value = False
                End If
            End If
        Next
    End Sub

    ' Uncheck all other rows' "Show on Invoice" checkbox for Terms format fields
    Private Sub SetOtherTermsFormats(grid As DataGridView, selectedRowIndex As Integer)
        ' Same demotion, applied to rows whose label contains the Terms phrase.
        For Each row As DataGridViewRow In grid.Rows
            If row.Index <> selectedRowIndex AndAlso row.Cells(0).Value IsNot Nothing Then
                Dim fieldName As String = row.Cells(0).Value.ToString()
                If IsTermsFormat(fieldName) Then
                    row.Cells(1).Value = True
                    row.Cells(2).Value = False
                End If
            End If
        Next
    End Sub


    ''' <summary>
    ''' Makes the main button panel of ParentForm1_POS visible again when this form closes.
    ''' </summary>
    Private Sub InvoiceFormat_settings_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        ParentForm1_POS.mainBtn_panel.Visible = True

    End Sub

    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        ' The font settings are reloaded each time TabPage2 is selected, so they follow any
        ' voucher change made on the other tab.
        If TabControl1.SelectedTab Is TabPage2 Then
            LoadInvoiceFontSettings()
        End If
    End Sub


    ' Returns the selected voucher's database ID based on the combo text
    Public Function GetSelectedVoucherId() As Integer
        ' Returns the id from the first matching row. It returns 0 for blank combo text, no match,
        ' a DBNull id or any exception, which is swallowed. Unlike LoadInvoicePrintFieldsGrid,
        ' this uses the DataTable returned by gettable rather than obj.dt.
        Try
            If String.IsNullOrWhiteSpace(voucherType_combo.Text) Then Return 0
            Dim isDefaultServer As Boolean = (Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server)
            Dim selectedText As String = voucherType_combo.Text.Trim
            Dim dt As DataTable
            Dim sql As String
            If isDefaultServer Then
                sql = "SELECT [id] FROM [voucher_type_master] WHERE (" & GetCompanyBranchFilter("") & ") AND ([voucher_name] = N'" & selectedText.Replace("'", "''") & "' OR [voucher_name_ar] = N'" & selectedText.Replace("'", "''") & "')"
            Else
                sql = "SELECT id FROM public.voucher_type_master WHERE (" & GetCompanyBranchFilter("") & ") AND (voucher_name = '" & selectedText.Replace("'", "''") & "' OR voucher_name_ar = '" & selectedText.Replace("'", "''") & "')"
            End If
            dt = obj.gettable(sql)
            If dt IsNot Nothing AndAlso dt.Rows.Count > 0 AndAlso Not IsDBNull(dt.Rows(0)(0)) Then
                Return Convert.ToInt32(dt.Rows(0)(0))
            End If
        Catch ex As Exception

        End Try
        Return 0
    End Function

    ' Configures the invoice-section font settings grid with columns and formatting
    Public Sub SetupInvoiceFontSettingsGrid()
        Try
            ' The flag is set only at the end, so a failure partway through leaves it False. The
            ' next call then rebuilds the grid, and Columns.Clear removes the partly added
            ' columns.
            If isInvoiceFontGridConfigured Then Exit Sub
            ' With AutoGenerateColumns off, a bound source fills only these columns, each through
            ' its DataPropertyName.
            InvoiceFontSettingsGrid.AutoGenerateColumns = False
            InvoiceFontSettingsGrid.Columns.Clear()
            InvoiceFontSettingsGrid.AllowUserToAddRows = False
            InvoiceFontSettingsGrid.AllowUserToDeleteRows = False
            InvoiceFontSettingsGrid.RowHeadersVisible = False
            InvoiceFontSettingsGrid.SelectionMode = DataGridViewSelectionMode.CellSelect
            InvoiceFontSettingsGrid.EditMode = DataGridViewEditMode.EditOnEnter
            InvoiceFontSettingsGrid.ScrollBars = ScrollBars.Both

            ' The hidden Id column keeps each row tied to its record without being shown.
            Dim idCol As New DataGridViewTextBoxColumn()
            idCol.Name = "idCol"
            idCol.DataPropertyName = "Id"
            idCol.Visible = False
            InvoiceFontSettingsGrid.Columns.Add(idCol)

            Dim fieldNameCol As New DataGridViewTextBoxColumn()
            fieldNameCol.Name = "fieldNameCol"
            fieldNameCol.DataPropertyName = "field_name"
            fieldNameCol.HeaderText = If(language = "AR", "اسم الحقل", "Field Name")
            fieldNameCol.Width = 180
            fieldNameCol.ReadOnly = True
            InvoiceFontSettingsGrid.Columns.Add(fieldNameCol)

            Dim fontCol As New DataGridViewComboBoxColumn()
            fontCol.Name = "fontCol"
            fontCol.DataPropertyName = "font"
            fontCol.HeaderText = If(language = "AR", "نوع الخط", "Font Family")
            fontCol.Width = 160
            fontCol.FlatStyle = FlatStyle.Flat
            ' The font list comes from the fonts installed on this machine. The three common names
            ' are added when missing so that stored values of those names stay within the combo's
            ' Items, which a DataGridView combo cell requires.
            Dim installedFonts As New System.Drawing.Text.InstalledFontCollection()
            For Each family As System.Drawing.FontFamily In installedFonts.Families
                fontCol.Items.Add(family.Name)
            Next
            If Not fontCol.Items.Contains("Arial") Then fontCol.Items.Add("Arial")
            If Not fontCol.Items.Contains("Segoe UI") Then fontCol.Items.Add("Segoe UI")
            If Not fontCol.Items.Contains("Tahoma") Then fontCol.Items.Add("Tahoma")
            InvoiceFontSettingsGrid.Columns.Add(fontCol)

            Dim fontSizeCol As New DataGridViewComboBoxColumn()
            fontSizeCol.Name = "fontSizeCol"
            fontSizeCol.DataPropertyName = "fontSize"
            fontSizeCol.HeaderText = If(language = "AR", "حجم الخط", "Font Size")
            fontSizeCol.Width = 85
            fontSizeCol.FlatStyle = FlatStyle.Flat
            ' Sizes 6 through 36 are stored as text, 31 items in all, so stored values must use
            ' the same form, for example "12".
            For s As Integer = 6 To 36
                fontSizeCol.Items.Add(s.ToString())
            Next
            InvoiceFontSettingsGrid.Columns.Add(fontSizeCol)

            Dim fontStyleCol As New DataGridViewComboBoxColumn()
            fontStyleCol.Name = "fontStyleCol"
            fontStyleCol.DataPropertyName = "fontStyle"
            fontStyleCol.HeaderText = If(language = "AR", "نمط الخط", "Font Style")
            fontStyleCol.Width = 110
            fontStyleCol.FlatStyle = FlatStyle.Flat
            ' "Bold, Italic" matches the text that FontStyle.Bold Or FontStyle.Italic produces
            ' with ToString.
            fontStyleCol.Items.AddRange("Regular", "Bold", "Italic", "Bold, Italic")
            InvoiceFontSettingsGrid.Columns.Add(fontStyleCol)

            Dim fontColorCol As New DataGridViewComboBoxColumn()
            fontColorCol.Name = "fontColorCol"
            fontColorCol.DataPropertyName = "fontColor"
            fontColorCol.HeaderText = If(language = "AR", "لون الخط", "Font Color")
            fontColorCol.Width = 115
            fontColorCol.FlatStyle = FlatStyle.Flat
            ' The entries are System.Drawing known color names.
            fontColorCol.Items.AddRange("Black", "White", "Gray", "DarkGray", "LightGray", "DimGray", "Red", "DarkRed", "Crimson", "Blue", "DarkBlue", "Navy",
                                        "Green", "DarkGreen", "Teal", "DarkCyan", "Orange", "DarkOrange", "Brown", "Purple", "Maroon", "Gold")
            InvoiceFontSettingsGrid.Columns.Add(fontColorCol)

            Dim backColorCol As New DataGridViewComboBoxColumn()
            backColorCol.Name = "backColorCol"
            backColorCol.DataPropertyName = "BackColor"
            backColorCol.HeaderText = If(language = "AR", "لون الخلفية", "Back Color")
            backColorCol.Width = 115
            backColorCol.FlatStyle = FlatStyle.Flat
            backColorCol.Items.AddRange("Transparent", "White", "LightGray", "Gainsboro", "Black", "Yellow", "LightYellow", "AliceBlue", "LightCyan", "DarkGray", "Gray", "LightSkyBlue", "MintCream")
            InvoiceFontSettingsGrid.Columns.Add(backColorCol)

            ' The preview column has no DataPropertyName, so binding leaves it empty.
            Dim previewCol As New DataGridViewTextBoxColumn()
            previewCol.Name = "previewCol"
            previewCol.HeaderText = If(language = "AR", "معاينة الخط", "Preview")
            previewCol.Width = 180
            previewCol.ReadOnly = True
            InvoiceFontSettingsGrid.Columns.Add(previewCol)

            ' The theme is applied after all columns exist, and the flag is then set so later
            ' calls return at once.
            ClassThemeManager.StyleGrid(InvoiceFontSettingsGrid)
            isInvoiceFontGridConfigured = True
        Catch ex As Exception
            ' A configuration failure is reported here and the flag stays False.
            MessageBox.Show("Error configuring font settings grid: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


End Class
