' Handles part of the settings form: saving column visibility, switching UI culture and input
' language, enabling and hiding related controls, drawing a barcode label preview, and editing the
' per-computer rows in Computer_settings. All database work goes through the shared obj, whose
' single Cmd parameter collection is cleared before each statement, and whose gettable also fills
' obj.dt. The preview runs from the control handlers to PreviewLabel, then CreateLabelPreview,
' then RenderLabel, which reads texts and positions from form-level fields. The client grid is
' bound by load_clients_grid, deleted from in RecordGrid_CellContentClick and upserted by
' clientsSaveBtn_Click, with rows matched on a hidden copy of the original system name.
Imports System.IO
Imports Limilabs.Barcode
Imports RALDANO.ClassThemeManager

Partial Public Class Settings
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes one UPDATE per grid row. Column 1 decides "Yes" or "No", column 0 gives the
    ''' column_name key, and GetCompanyBranchFilter limits the change to the current company and
    ''' branch. Column 2 is not read here, because the click handler keeps it the opposite of column
    ''' 1.
    ''' </summary>
    Private Sub save_column_visibility()
        obj.Cmd.Parameters.Clear()
        Dim isVisible As String
        For i = 0 To DataGridView4.RowCount - 1

            ' Parameters are cleared on every pass because obj.Cmd is reused for each row. Without
            ' this, the names from the earlier row would be added a second time.
            obj.Cmd.Parameters.Clear()
            If Convert.ToBoolean(DataGridView4.Rows(i).Cells(1).Value) Then
                isVisible = "Yes"
            Else
                isVisible = "No"
            End If
            obj.Cmd.Parameters.AddWithValue("@visible_Status", isVisible)

            ' A null cell becomes an empty string for the parameter, so that row's UPDATE matches
            ' only a column_name stored as empty.
            Dim column_name As String = DataGridView4.Item(0, i).Value
            obj.Cmd.Parameters.AddWithValue("@column_name", If(column_name, ""))

            obj.execon("update [coulmn_visible_master] set visible_Status = @visible_Status where column_name = @column_name and " & GetCompanyBranchFilter("") & " ")

        Next

    End Sub


    ''' <summary>
    ''' Encodes the image as JPEG into memory and returns the bytes. The Using block disposes the
    ''' stream after ToArray has copied its contents.
    ''' </summary>
    Private Function GetImageData(ByVal image As Image) As Byte()
        Using ms As New MemoryStream()
            image.Save(ms, Drawing.Imaging.ImageFormat.Jpeg) ' Choose the appropriate format based on your requirements
            Return ms.ToArray()
        End Using
    End Function
    Private Sub s_manual_date_rad_CheckedChanged(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub p_manual_date_rad_CheckedChanged(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub EXITBTN_Click(sender As System.Object, e As System.EventArgs) Handles EXITBTN.Click
        Me.Close()
    End Sub

    Public Sub languageEN()
        Try
            ' Only the current thread's UI culture changes. Forms and resources that were already
            ' loaded are not redrawn by this call.
            System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo("EN")

            ' Picks the first installed input language. The exception from an empty list is caught
            ' below and shown in a message box.
            InputLanguage.CurrentInputLanguage = InputLanguage.InstalledInputLanguages(0)
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")

        End Try

    End Sub
    Public Sub languageAR()
        Try
            System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo("AR")
            ' Index 1 needs at least two installed input languages. With only one, the
            ' out-of-range exception is caught and shown instead.
            InputLanguage.CurrentInputLanguage = InputLanguage.InstalledInputLanguages(1)
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")

        End Try

    End Sub

    Private Sub weighing_comp_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles weighing_comp.CheckedChanged
        ' The two read-mode radios can be used only while weighing is on. Unchecking it greys them
        ' out but leaves their checked state as it was.
        If weighing_comp.Checked = True Then
            read_weight_rad.Enabled = True
            read_price_rad.Enabled = True
        Else
            read_weight_rad.Enabled = False
            read_price_rad.Enabled = False
        End If
    End Sub

    Private Sub unlock_btn_Click(sender As System.Object, e As System.EventArgs) Handles unlock_btn.Click
        Try
            ' The lock date is saved only when the chosen date is strictly earlier than now.
            ' Today's date picked with no time, for example, parses to midnight and passes, while
            ' any future date triggers the prompt. A Text value that CDate cannot parse throws and
            ' is caught below.
            If Not Date.Compare(CDate(DateTimePicker1.Text), Date.Now) < 0 Then
                MessageBox.Show("pls change the date   !!!")
            Else
                obj.Cmd.Parameters.Clear()
                ' The stored value comes from the picker's Value, not from the Text that was
                ' compared above.
                obj.Cmd.Parameters.AddWithValue("@date", DateTimePicker1.Value)
                obj.execon("update [settings] set accounts_lock_date = @date  where " & GetCompanyBranchFilter("") & " ")

                MessageBox.Show("Process Completed   !!!")
            End If

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")

        End Try
    End Sub

    Private Sub sales_return_hours_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles sales_return_hours.KeyPress

        ' Allow only digits and control keys
        If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) Then
            ' Handled = True drops the key, so letters and symbols never reach the box. Backspace
            ' and other control keys still work, but pasted text is not filtered here.
            e.Handled = True
        End If
    End Sub

    Private Sub sales_return_hours_TextChanged(sender As System.Object, e As System.EventArgs) Handles sales_return_hours.TextChanged
        ' Val stops at the first non-digit, and an empty box gives 0. Typing "721" therefore
        ' clears the whole box, while "720" stays.
        If Val(sales_return_hours.Text) > 720 Then 'since 24x30 = 720 hours in a month
            sales_return_hours.Text = ""
        End If
    End Sub

    Private Sub expire_check_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles expire_check.CheckedChanged
        If expire_check.Checked = True Then
            ' Expiry options in GroupBox11 can be edited only while expiry tracking is checked.
            GroupBox11.Enabled = True
        Else
            GroupBox11.Enabled = False

        End If
    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        ' Puts the inventory options back to fixed defaults. These are only control states and are
        ' saved only when the form's normal save runs.
        p_qty_radio.Checked = True
        Stock_keeping_check.Checked = False
        mini_stock_alert_check.Checked = False
        Min_Sell_Price_Alert_check.Checked = False
        return_date.Checked = False
        Edit_all_inv.Checked = True
        expire_check.Checked = False
        Stock_taking_none.Checked = True
        stock_status_all.Checked = True
        avg_purchase_screen.Checked = False
    End Sub

    Private Sub DataGridView4_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView4.CellContentClick
        ' Columns 1 and 2 act as a pair of opposite check boxes. Clicking either one flips it and
        ' sets the other to the opposite value, so exactly one stays true. The row used is
        ' CurrentRow, which is the clicked row after a normal mouse click.
        If e.ColumnIndex = 1 Then
            If DataGridView4.CurrentRow.Cells(1).Value = True Then

                DataGridView4.CurrentRow.Cells(1).Value = False
                DataGridView4.CurrentRow.Cells(2).Value = True
            ElseIf DataGridView4.CurrentRow.Cells(1).Value = False Then
                DataGridView4.CurrentRow.Cells(1).Value = True
                DataGridView4.CurrentRow.Cells(2).Value = False
            End If
        ElseIf e.ColumnIndex = 2 Then
            If DataGridView4.CurrentRow.Cells(2).Value = True Then
                DataGridView4.CurrentRow.Cells(2).Value = False
                DataGridView4.CurrentRow.Cells(1).Value = True
            ElseIf DataGridView4.CurrentRow.Cells(2).Value = False Then
                DataGridView4.CurrentRow.Cells(2).Value = True
                DataGridView4.CurrentRow.Cells(1).Value = False
            End If
        End If
    End Sub

    Private Sub vat_item_comb_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles vat_item_comb.CheckedChanged

    End Sub

    Private Sub item_Inclusive_tax_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles item_Inclusive_tax.CheckedChanged

    End Sub

    Private Sub Label2_Click(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub comptxtAR_TextChanged(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub recieptprtrradi_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles recieptprtrradi.CheckedChanged
        ' The printer panel is hidden only when both this radio and the 50 mm receipt radio are
        ' unchecked. Switching from here to the 50 mm radio therefore keeps it visible.
        If recieptprtrradi.Checked = True Then
            addPrinterPanel.Visible = True
        ElseIf Receipt_50mm_rad.Checked = False Then
            addPrinterPanel.Visible = False
        End If
    End Sub

    Private Sub A4prtrradi_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles A4prtrradi.CheckedChanged

        ' Every printer choice other than A4 shows the panel.
        If A4prtrradi.Checked = True Then
            addPrinterPanel.Visible = False

        Else
            addPrinterPanel.Visible = True

        End If
    End Sub
    Private Sub barcodefont_combo_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles barcodefont_combo.SelectedIndexChanged
        PreviewLabel()
    End Sub

    ''' <summary>
    ''' Builds a fresh preview image for the selected symbology and puts it in barcode_sample.
    ''' </summary>
    Sub PreviewLabel()
        Dim bmp As Bitmap
        If barcode_sample.Image IsNot Nothing Then
            ' The old bitmap is disposed before it is replaced, so repeated previews do not hold
            ' on to GDI handles. Because this runs before the empty-text check, an empty symbology
            ' leaves the box blank.
            barcode_sample.Image.Dispose()
            barcode_sample.Image = Nothing
        End If

        If String.IsNullOrWhiteSpace(barcodefont_combo.Text) Then Exit Sub

        Try
            ' The combo text must exactly match a Symbology member name, since Enum.Parse is
            ' case-sensitive here. Any other text throws and is reported as an invalid barcode
            ' type.
            Dim selectedSymbology As Limilabs.Barcode.Symbology =
            CType([Enum].Parse(GetType(Limilabs.Barcode.Symbology), barcodefont_combo.Text), Limilabs.Barcode.Symbology)

            ' The canvas is always 600×400 pixels. The chosen label size only sets the width used
            ' for layout inside it.
            Dim labelWidthPx As Integer = 600
            Dim labelHeightPx As Integer = 400
            bmp = CreateLabelPreview(labelWidthPx, labelHeightPx, selectedSymbology)
            barcode_sample.Image = bmp

        Catch ex As Exception

            MsgBox("Invalid barcode type: " & ex.Message)

        End Try


    End Sub


    ''' <summary>
    ''' Returns a white bitmap with the label drawn in pixel units. The Graphics is disposed here,
    ''' and the caller owns the bitmap.
    ''' </summary>
    Private Function CreateLabelPreview(widthPx As Integer, heightPx As Integer, sym As Limilabs.Barcode.Symbology) As Bitmap
        Dim bmp As New Bitmap(widthPx, heightPx)
        Dim g As Graphics = Graphics.FromImage(bmp)
        g.Clear(Color.White)
        g.PageUnit = GraphicsUnit.Pixel
        g.TextRenderingHint = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit

        RenderLabel(g, sym)
        g.Dispose()
        Return bmp
    End Function


    ''' <summary>
    ''' Draws the text lines and then the barcode onto g. The texts (compText, priceText,
    ''' product_name) and vertical offsets are form-level fields set elsewhere, and barcodeValue is
    ''' overwritten here from the sample text box.
    ''' </summary>
    Private Sub RenderLabel(g As Graphics, sym As Limilabs.Barcode.Symbology)
        barcodeValue = SambleBarcodeNumberTxt.Text

        Dim labelSizeStr As String = NormalizeLabelSize(lebel_size_comb.Text)

        ' 40 mm is the fallback, so an unmatched or empty size string gives a 40 mm layout width.
        Dim labelWidthMm As Integer = 40
        Select Case labelSizeStr
            Case "30 x 20 mm"
                labelWidthMm = 30
            Case "40 x 20 mm"
                labelWidthMm = 40
            Case "50 x 25 mm", "50 x 30 mm"
                labelWidthMm = 50
            Case "60 x 40 mm"
                labelWidthMm = 60
            Case "100 x 50 mm"
                labelWidthMm = 100
            Case Else
                ' Default to 40mm
        End Select
        ' Convert label width to pixels
        Dim labelWidthPx As Single = MillimetersToPixels(labelWidthMm, g.DpiX)

        Dim format As New StringFormat()
        ' If no alignment radio is checked, the StringFormat keeps its default Near alignment.
        If leftRad.Checked Then
            format.Alignment = StringAlignment.Near
        ElseIf centerRad.Checked Then
            format.Alignment = StringAlignment.Center
        ElseIf rightRad.Checked Then
            format.Alignment = StringAlignment.Far
        End If

        ' Use labelWidthPx for max width
        Dim rectComp, rectPrice, rectProductName, rectBarcode, rectExpire As RectangleF
        ' Each text line starts at x 0, at its stored y offset in pixels, spanning the label
        ' width. Alignment within that width comes from format.
        If language = "AR" Then
            rectComp = New RectangleF(0, comp_name_location, labelWidthPx, 0)
            rectPrice = New RectangleF(0, price_location, labelWidthPx, 0)
            rectProductName = New RectangleF(0, product_name_location, labelWidthPx, 0)
            rectBarcode = New RectangleF(0, barcode_no_location, labelWidthPx, 0)
            rectExpire = New RectangleF(0, expire_location, labelWidthPx, 0)
        Else
            rectComp = New RectangleF(0, comp_name_location, labelWidthPx, 0)
            rectPrice = New RectangleF(0, price_location, labelWidthPx, 0)
            rectProductName = New RectangleF(0, product_name_location, labelWidthPx, 0)
            rectBarcode = New RectangleF(0, barcode_no_location, labelWidthPx, 0)
            rectExpire = New RectangleF(0, expire_location, labelWidthPx, 0)
        End If
        Using font10 As New Font("Arial", 10, FontStyle.Bold), font9 As New Font("Arial", 9, FontStyle.Bold), font8 As New Font("Arial", 8)
            g.DrawString(compText, font10, Brushes.Black, rectComp, format)
            g.DrawString(priceText, font10, Brushes.Black, rectPrice, format)
            g.DrawString(product_name, font9, Brushes.Black, rectProductName, format)

            g.DrawString(barcodeValue, font10, Brushes.Black, rectBarcode, format)
            ' When expiry printing is on, the preview shows today's date as a sample expiry.
            If expire_date_check = True Then
                g.DrawString(DateTime.Now.ToShortDateString, font8, Brushes.Black, rectExpire, format)
            End If
        End Using
        format.Dispose()

        ' Barcode
        Dim bc As Limilabs.Barcode.BaseBarcode = Limilabs.Barcode.BarcodeFactory.GetBarcode(sym)
        bc.Number = barcodeValue
        ' The barcode has a 0.5 cm bar height (≈18.9 px at 96 DPI) and a 0.03 cm narrow bar (≈1.13
        ' px at 96 DPI), both in the bitmap's own DPI. ChecksumAdd asks the library to add the
        ' check digit.
        bc.ChecksumAdd = True
        bc.Height = CentimetersToPixels(0.5, g.DpiY)
        bc.NarrowBarWidth = CentimetersToPixels(0.03, g.DpiX)

        Dim length = barcodeValue.Length
        ' This estimates the rendered barcode width only for centering and right alignment. For
        ' "12345678", spaceWidth is 21 − 8 = 13, so the width is NarrowBarWidth × 13 × 8 = 104 ×
        ' NarrowBarWidth. Any non-digit adds 10 to the factor. Values of 21 characters or more
        ' give zero or a negative width.
        Dim spaceWidth = 21 - length
        If barcodeValue.Any(Function(c) Not Char.IsDigit(c)) Then
            spaceWidth = spaceWidth + 10
        End If
        Dim barcodeLengthPx = bc.NarrowBarWidth * spaceWidth * length
        ' barcode_location is read as centimeters, unlike the text offsets above, which are used
        ' directly as pixels.
        Dim yPx As Single = CentimetersToPixels(barcode_location, g.DpiY)
        Dim xPx As Single = 0.0F
        If centerRad.Checked Then
            ' For example, with a 151.2 px label and an estimated width of 104 px, centering puts
            ' x at (151.2 − 104) / 2 ≈ 23.6. Right alignment gives 47.2. If the estimate is wider
            ' than the label, x goes negative.
            xPx = (labelWidthPx - barcodeLengthPx) / 2
        ElseIf rightRad.Checked Then
            xPx = (labelWidthPx - barcodeLengthPx)
        Else
            xPx = 0.0F
        End If
        bc.Render(g, xPx, yPx)
    End Sub

    Private Function CentimetersToPixels(cm As Single, dpi As Single) As Single
        ' 2.54 cm per inch, so 2.54 cm at 96 DPI gives 96 px.
        Return cm * dpi / 2.54F
    End Function

    Private Function MillimetersToPixels(mm As Single, dpi As Single) As Single
        ' 25.4 mm per inch, so 25.4 mm at 96 DPI gives 96 px.
        Return mm * dpi / 25.4F
    End Function

    Private Sub leftRad_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles leftRad.CheckedChanged
        ' Changing the alignment raises CheckedChanged on both the old and the new radio, so the
        ' preview is rebuilt twice per switch.
        PreviewLabel()
    End Sub

    Private Sub centerRad_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles centerRad.CheckedChanged
        PreviewLabel()
    End Sub

    Private Sub rightRad_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rightRad.CheckedChanged
        PreviewLabel()
    End Sub

    Private Sub SambleBarcodeNumberTxt_TextChanged(sender As System.Object, e As System.EventArgs) Handles SambleBarcodeNumberTxt.TextChanged

    End Sub

    Private Sub inv_model_comb_SelectedIndexChanged(sender As System.Object, e As System.EventArgs)

    End Sub
    ''' <summary>
    ''' Rebinds RecordGrid to every Computer_settings row, ordered by name, then sets headers,
    ''' buttons and theme.
    ''' </summary>
    Public Sub load_clients_grid()
        Try
            ' Simple query - only basic columns
            Dim query As String = "SELECT [system_name], [Computer_type], [Beep_sound], [Themes], [ColorTheme], [system_name] AS [old_system_name] " &
                              "FROM [Computer_settings] " &
                              "ORDER BY [system_name]"
            obj.gettable(query)

            RecordGrid.DataSource = Nothing
            RecordGrid.Columns.Clear()
            RecordGrid.AutoGenerateColumns = True
            RecordGrid.DataSource = obj.dt

            ' Set headers
            If RecordGrid.Columns.Contains("system_name") Then
                RecordGrid.Columns("system_name").HeaderText = If(language = "AR", "اسم الجهاز", "System Name")
                RecordGrid.Columns("system_name").Width = 160
                RecordGrid.Columns("system_name").ReadOnly = False
            End If

            If RecordGrid.Columns.Contains("Computer_type") Then
                RecordGrid.Columns("Computer_type").HeaderText = If(language = "AR", "نوع الجهاز", "Computer Type")
                RecordGrid.Columns("Computer_type").Width = 130
            End If

            If RecordGrid.Columns.Contains("Beep_sound") Then
                RecordGrid.Columns("Beep_sound").HeaderText = If(language = "AR", "صوت التنبيه", "Beep Sound")
                RecordGrid.Columns("Beep_sound").Width = 110
            End If

            If RecordGrid.Columns.Contains("Themes") Then
                RecordGrid.Columns("Themes").HeaderText = If(language = "AR", "المظهر", "Theme")
                RecordGrid.Columns("Themes").Width = 110
            End If

            If RecordGrid.Columns.Contains("ColorTheme") Then
                RecordGrid.Columns("ColorTheme").HeaderText = If(language = "AR", "ثيم الألوان", "Color Theme")
                RecordGrid.Columns("ColorTheme").Width = 130
            End If

            If RecordGrid.Columns.Contains("old_system_name") Then
                RecordGrid.Columns("old_system_name").Visible = False
            End If

            ' Add buttons
            Dim clsButns As New Class_buttons
            ' Class_buttons adds the grid's action columns. The delete column is the one named
            ' "delBtn", which is handled in RecordGrid_CellContentClick.
            clsButns.add_buttons(RecordGrid)

            ' Remove generic "btn" column
            If RecordGrid.Columns.Contains("btn") Then
                RecordGrid.Columns.Remove("btn")
            End If

            ' Apply theme styling
            StyleGrid(RecordGrid)
        Catch ex As Exception
            MessageBox.Show("Error loading clients data: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        If TabControl1.SelectedTab Is TabPage7 Then
            ' Selecting this tab reloads from the database, which discards any grid edits not yet
            ' saved.
            load_clients_grid()
        End If
    End Sub

    Private Sub RecordGrid_DataError(sender As System.Object, e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles RecordGrid.DataError
        ' Cancelling stops the grid's default error dialog for cells whose values do not fit their
        ' column.
        e.Cancel = True
    End Sub

    Private Sub RecordGrid_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles RecordGrid.CellContentClick
        ' Header clicks have a row or column index of -1 and are ignored.
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Exit Sub

        Dim columnName As String = RecordGrid.Columns(e.ColumnIndex).Name

        ' Handle delete button click
        If columnName = "delBtn" Then
            ' Any permission value other than these two stops the delete here.
            If userPermission <> "full permission" AndAlso userPermission <> "" Then
                MessageBox.Show(Class_MessageHelper.DeleteNotAllowdMessage)
                Exit Sub
            End If

            ' Get the system_name from the row
            Dim system_name As String = RecordGrid.Rows(e.RowIndex).Cells("system_name").Value?.ToString()
            Dim oldSystemName As String = ""
            If RecordGrid.Columns.Contains("old_system_name") AndAlso RecordGrid.Rows(e.RowIndex).Cells("old_system_name").Value IsNot Nothing Then
                oldSystemName = RecordGrid.Rows(e.RowIndex).Cells("old_system_name").Value.ToString()
            End If
            ' The loaded name is preferred over the cell's current text, because the cell may hold
            ' an edited name that is not yet in the table.
            Dim identifierName As String = If(Not String.IsNullOrEmpty(oldSystemName), oldSystemName, system_name)

            If Not String.IsNullOrEmpty(identifierName) Then
                Dim confirmMsg As String = If(language = "AR", $"هل أنت متأكد من حذف إعدادات الجهاز ({identifierName})؟", $"Are you sure you want to delete settings for '{identifierName}'?")
                If MessageBox.Show(confirmMsg, "Confirm Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    Try
                        obj.Cmd.Parameters.Clear()
                        obj.Cmd.Parameters.AddWithValue("@system_name", identifierName)
                        obj.execon("DELETE FROM [Computer_settings] WHERE [system_name] = @system_name")
                        ' Reloading after the delete removes the row from the grid and refreshes
                        ' the hidden old names.
                        load_clients_grid()

                    Catch ex As Exception
                        MessageBox.Show("Error deleting record: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                End If
            End If
        End If
    End Sub

    Private Sub clientsSaveBtn_Click(sender As Object, e As EventArgs) Handles clientsSaveBtn.Click
        Try
            ' Check permission
            If userPermission = "deny" OrElse userPermission = "read" Then
                MessageBox.Show(Class_MessageHelper.EditNotAllowdMessage)
                Exit Sub
            End If

            ' End any active edit and commit rows
            RecordGrid.EndEdit()

            ' Check if there are any rows
            If RecordGrid.Rows.Count = 0 Then
                Exit Sub
            End If
            Dim result = MsgBox(Class_MessageHelper.SaveMessage, vbOKCancel, "Confirm")
            If result <> vbOK Then Exit Sub

            Dim savedCount As Integer = 0
            Dim currentDateTime As String = DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss")

            ' Each row is upserted on its own. The new-row placeholder and rows with a blank name
            ' are skipped, and empty cells fall back to fixed defaults ("Desktop", "yes",
            ' "theme1", "ColorTheme1").
            For Each row As DataGridViewRow In RecordGrid.Rows
                If row.IsNewRow Then
                    Continue For
                End If

                Dim system_name As String = If(row.Cells("system_name").Value IsNot Nothing, row.Cells("system_name").Value.ToString().Trim(), "")
                If String.IsNullOrEmpty(system_name) Then
                    Continue For
                End If

                Dim computer_type As String = If(row.Cells("Computer_type").Value IsNot Nothing, row.Cells("Computer_type").Value.ToString().Trim(), "Desktop")
                Dim beep_sound As String = If(row.Cells("Beep_sound").Value IsNot Nothing, row.Cells("Beep_sound").Value.ToString().Trim(), "yes")
                Dim theme As String = If(row.Cells("Themes").Value IsNot Nothing, row.Cells("Themes").Value.ToString().Trim(), "theme1")
                Dim ColorTheme As String = If(row.Cells("ColorTheme").Value IsNot Nothing, row.Cells("ColorTheme").Value.ToString().Trim(), "ColorTheme1")

                ' Casting to Object gives both branches of If a common type. An empty id is sent
                ' as 1.
                Dim company_val = If(Not String.IsNullOrEmpty(CompanyId), CType(CompanyId, Object), 1)
                Dim branch_val = If(Not String.IsNullOrEmpty(BranchId), CType(BranchId, Object), 1)
                Dim user_val = If(Not String.IsNullOrEmpty(UserId), CType(UserId, Object), 1)

                Dim oldSystemName As String = ""
                If RecordGrid.Columns.Contains("old_system_name") AndAlso row.Cells("old_system_name").Value IsNot Nothing Then
                    oldSystemName = row.Cells("old_system_name").Value.ToString().Trim()
                End If
                ' Rows loaded from the table are matched by their original name. A row added in
                ' the grid has no old name, so it is matched by the name typed in, and if that
                ' name already exists, that row is updated rather than a second one inserted.
                Dim identifierName As String = If(Not String.IsNullOrEmpty(oldSystemName), oldSystemName, system_name)

                obj.Cmd.Parameters.Clear()
                obj.Cmd.Parameters.AddWithValue("@check_sys_name", identifierName)
                Dim check_dt2 As DataTable = obj.gettable("SELECT [system_name] FROM [Computer_settings] WHERE [system_name] = @check_sys_name")

                obj.Cmd.Parameters.Clear()
                obj.Cmd.Parameters.AddWithValue("@system_name", system_name)
                obj.Cmd.Parameters.AddWithValue("@computer_type", computer_type)
                obj.Cmd.Parameters.AddWithValue("@beep_sound", beep_sound)
                obj.Cmd.Parameters.AddWithValue("@theme", theme)
                obj.Cmd.Parameters.AddWithValue("@ColorTheme", ColorTheme)
                obj.Cmd.Parameters.AddWithValue("@company", company_val)
                obj.Cmd.Parameters.AddWithValue("@branch", branch_val)
                obj.Cmd.Parameters.AddWithValue("@edit_date", currentDateTime)
                obj.Cmd.Parameters.AddWithValue("@username", user_val)
                ' @old_system_name is the WHERE key of the UPDATE, while @system_name holds the
                ' new value. Together they make a rename one statement.
                obj.Cmd.Parameters.AddWithValue("@old_system_name", identifierName)

                If check_dt2 IsNot Nothing AndAlso check_dt2.Rows.Count > 0 Then
                    obj.execon("UPDATE [Computer_settings] SET [system_name]=@system_name, [Computer_type]=@computer_type, [Beep_sound]=@beep_sound, [Themes]=@theme, [ColorTheme]=@ColorTheme, [company]=@company, [branch]=@branch, [edit_date]=@edit_date, [username]=@username WHERE [system_name]=@old_system_name")
                Else
                    ' Only inserts set the creation date. Both inserts and updates set edit_date,
                    ' using the same timestamp string for every row in this save.
                    obj.Cmd.Parameters.AddWithValue("@date", currentDateTime)
                    obj.execon("INSERT INTO [Computer_settings] ([system_name], [Computer_type], [Beep_sound], [Themes], [ColorTheme], [company], [branch], [date], [edit_date], [username]) VALUES (@system_name, @computer_type, @beep_sound, @theme, @ColorTheme, @company, @branch, @date, @edit_date, @username)")
                End If

                savedCount += 1
            Next

            Dim successMsg As String
            If language = "AR" Then
                successMsg = $"تم حفظ إعدادات ({savedCount}) جهاز بنجاح"
            Else
                successMsg = $"Successfully saved ({savedCount}) client computer setting(s)."
            End If
            MessageBox.Show(successMsg, "Success", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' The reload refreshes old_system_name to the names just saved, which later renames
            ' and deletes depend on.
            load_clients_grid()
        Catch ex As Exception
            MessageBox.Show("Error saving client settings: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lebel_size_comb_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lebel_size_comb.SelectedIndexChanged
        ' ApplyBarcodeLabelSize runs first, so the preview uses the new size. The preview is only
        ' rebuilt when a symbology is chosen, which keeps PreviewLabel from clearing the current
        ' image.
        If String.IsNullOrWhiteSpace(lebel_size_comb.Text) Then Exit Sub
        ApplyBarcodeLabelSize(lebel_size_comb.Text)
        If Not String.IsNullOrWhiteSpace(barcodefont_combo.Text) Then PreviewLabel()
    End Sub

    Private Sub get_InvoiceSettings_data()
        Try
            ' The flag is true while the text boxes are being filled, and Finally clears it even
            ' if the query fails.
            isInvoiceSettingsLoading = True

            ' Load InvoiceSettings data
            obj.gettable("SELECT [gratitude_message_en], [gratitude_message_ar] FROM [InvoiceSettings] WHERE " & GetCompanyBranchFilter("") & " ")
            ' Only the first matching row is used. Database nulls become empty text, and when no
            ' row is found the boxes keep their current contents.
            If obj.dt IsNot Nothing AndAlso obj.dt.Rows.Count > 0 Then
                gratitude_message_en_txt.Text = If(IsDBNull(obj.dt.Rows(0)("gratitude_message_en")), "", obj.dt.Rows(0)("gratitude_message_en").ToString())
                gratitude_message_ar_txt.Text = If(IsDBNull(obj.dt.Rows(0)("gratitude_message_ar")), "", obj.dt.Rows(0)("gratitude_message_ar").ToString())
            End If

        Catch ex As Exception

        Finally
            isInvoiceSettingsLoading = False
        End Try
    End Sub

End Class
