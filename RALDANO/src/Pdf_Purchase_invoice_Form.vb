' Loads a supplier's purchase invoice from a PDF, or from pasted OCR text, into editable header
' fields and a line-item grid, so the items can be checked against the ERP product master.
' ClassPdfPurchaseParser produces a ParsedPurchaseInvoice, BindParsedInvoice copies it onto the
' controls, and MatchProductsWithDatabase then looks up each row by barcode and then by
' description. Grid edits recompute VAT and line totals per row, and UpdateTotals recomputes the
' footer totals. The isUpdatingGrid flag is shared state that stops cell writes made by code from
' re-entering the CellValueChanged recalculation. The finished grid can be exported as CSV, or a
' Purchase Invoice voucher form can be opened.
Imports System.Globalization
Imports System.IO
Imports System.Text
Public Class Pdf_Purchase_invoice_Form

    ' Database connection (follows existing Class_db_selection pattern)
    Dim obj As Object
    Private ReadOnly obj_sqlExpress As New Class1()
    Private ReadOnly obj_postgres As New Class_postgresqlConnection()

    ''' <summary>
    ''' True while code is writing grid cells (bulk fill or RecalculateRow) so that
    ''' dgvItems_CellValueChanged ignores those writes instead of recalculating again on each one.
    ''' </summary>
    Private isUpdatingGrid As Boolean = False

#Region "Form Load"

    ''' <summary>
    ''' The connection must be chosen before LoadSuppliers runs, because LoadSuppliers does nothing
    ''' while obj is Nothing.
    ''' </summary>
    Private Sub Pdf_Purchase_invoice_Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            obj = obj_sqlExpress
        Else
            obj = obj_postgres
        End If

        ' Enable drag-and-drop of PDF files
        Me.AllowDrop = True

        ' Default payment type
        If cmbPaymentType.Items.Count > 0 Then cmbPaymentType.SelectedIndex = 0

        ' Load suppliers from ERP
        LoadSuppliers()
        UpdateTotals()
    End Sub

    ''' <summary>
    ''' Only the first dropped path is checked, and only by its ".pdf" extension,
    ''' case-insensitively; any other drop shows the no-drop cursor.
    ''' </summary>
    Private Sub Pdf_Purchase_invoice_Form_DragEnter(sender As Object, e As DragEventArgs) Handles MyBase.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim files() As String = CType(e.Data.GetData(DataFormats.FileDrop), String())
            If files IsNot Nothing AndAlso files.Length > 0 AndAlso files(0).EndsWith(".pdf", StringComparison.OrdinalIgnoreCase) Then
                e.Effect = DragDropEffects.Copy
                Return
            End If
        End If
        e.Effect = DragDropEffects.None
    End Sub

    ''' <summary>
    ''' Uses only the first dropped file and requires it to exist on disk; the extension was already
    ''' checked in DragEnter.
    ''' </summary>
    Private Sub Pdf_Purchase_invoice_Form_DragDrop(sender As Object, e As DragEventArgs) Handles MyBase.DragDrop
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim files() As String = CType(e.Data.GetData(DataFormats.FileDrop), String())
            If files IsNot Nothing AndAlso files.Length > 0 AndAlso File.Exists(files(0)) Then
                txtPdfPath.Text = files(0)
                ParseSelectedPdf()
            End If
        End If
    End Sub

#End Region

#Region "PDF Selection and Parsing"

    Private Sub btnBrowsePdf_Click(sender As Object, e As EventArgs) Handles btnBrowsePdf.Click
        If openPdfDialog.ShowDialog() = DialogResult.OK Then
            txtPdfPath.Text = openPdfDialog.FileName
            ParseSelectedPdf()
        End If
    End Sub

    Private Sub btnParsePdf_Click(sender As Object, e As EventArgs) Handles btnParsePdf.Click
        If String.IsNullOrWhiteSpace(txtPdfPath.Text) OrElse Not File.Exists(txtPdfPath.Text) Then
            MessageBox.Show("Please select a valid PDF file first.", "PDF Purchase Invoice", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        ParseSelectedPdf()
    End Sub

    ''' <summary>
    ''' Skips the PDF reader and feeds the text box contents straight to the text parser; SourceFile
    ''' takes whatever is in the path box, even if it is empty.
    ''' </summary>
    Private Sub btnParseFromText_Click(sender As Object, e As EventArgs) Handles btnParseFromText.Click
        If String.IsNullOrWhiteSpace(txtRawText.Text) Then
            MessageBox.Show("Please paste invoice text first.", "Parse Text", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        ' Run the same parsing pipeline against manually-pasted/OCR text
        Dim parsed = ClassPdfPurchaseParser.ParseInvoiceText(txtRawText.Text)
        parsed.SourceFile = txtPdfPath.Text
        parsed.ExtractionMethod = "Manual / OCR Text"
        BindParsedInvoice(parsed)

        ' Switch to the items tab so the user can verify rows
        tabMain.SelectedTab = tabItems
    End Sub

    ''' <summary>
    ''' Shows a wait cursor during parsing and restores it in Finally, so a parse exception still
    ''' resets the cursor after the error box.
    ''' </summary>
    Private Sub ParseSelectedPdf()
        Try
            Cursor = Cursors.WaitCursor
            Dim parsed = ClassPdfPurchaseParser.ParsePdfFile(txtPdfPath.Text)
            BindParsedInvoice(parsed)

            ' Both conditions must hold for the scanned-PDF hint: no items and no raw text. A PDF
            ' whose text parsed to zero items shows its text without a warning.
            If parsed.Items.Count = 0 AndAlso String.IsNullOrWhiteSpace(parsed.RawText) Then
                MessageBox.Show("No selectable text or embedded XML was found in this PDF (it may be a scanned image PDF)." & Environment.NewLine &
                                "You can paste OCR text in the 'Extracted Raw Text / OCR Paste' tab and click 'Parse Text Above', or add rows manually.",
                                "Scanned / Image PDF", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show("Failed to parse PDF: " & ex.Message, "PDF Parse Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Copies a parsed invoice onto the form in a fixed order: header, raw text, supplier combo,
    ''' grid rows, then the ERP lookup and totals. A Nothing input leaves every control unchanged.
    ''' </summary>
    Private Sub BindParsedInvoice(parsed As ParsedPurchaseInvoice)
        If parsed Is Nothing Then Exit Sub

        ' Status banner
        lblExtractionStatus.Text = "Method: " & parsed.ExtractionMethod

        ' ── Header fields ──────────────────────────────────────────────
        txtSupplierName.Text = parsed.SupplierName
        txtSupplierVat.Text = parsed.SupplierVat
        txtInvoiceNo.Text = parsed.InvoiceNumber

        ' Without a parsed date the picker falls back to today instead of keeping the previous
        ' invoice's date.
        If parsed.HasParsedDate Then
            dtpInvoiceDate.Value = parsed.InvoiceDate
        Else
            dtpInvoiceDate.Value = Date.Today
        End If

        ' ── Raw text tab ────────────────────────────────────────────────
        txtRawText.Text = parsed.RawText

        ' Try to pre-select a matching supplier in the combo (exact or contains)
        TryMatchSupplierInCombo(parsed.SupplierName)

        ' ── Line items grid ──────────────────────────────────────────────
        isUpdatingGrid = True
        dgvItems.Rows.Clear()

        For Each item As ParsedPurchaseItem In parsed.Items
            ' Values are formatted with the invariant culture so ParseCellDecimal can read them
            ' back; for example, a Qty of 2.5 is stored as "2.5" and a UnitPrice of 10 as "10.00".
            ' The argument order must match the grid's column order and the CSV header.
            Dim rowIdx As Integer = dgvItems.Rows.Add(
                item.LineNo,
                item.ItemCode,
                item.Description,
                item.Unit,
                item.Qty.ToString("0.##", CultureInfo.InvariantCulture),
                item.UnitPrice.ToString("0.00", CultureInfo.InvariantCulture),
                item.VatRate.ToString("0.##", CultureInfo.InvariantCulture),
                item.VatAmount.ToString("0.00", CultureInfo.InvariantCulture),
                item.LineTotal.ToString("0.00", CultureInfo.InvariantCulture),
                item.MatchedBarcode,
                item.MatchedProductName,
                item.MatchStatus)

            ' Color-code match status cell
            StyleMatchRow(dgvItems.Rows(rowIdx), item.MatchStatus)
        Next

        isUpdatingGrid = False

        ' Match items with ERP database
        MatchProductsWithDatabase()

        UpdateTotals()
    End Sub

#End Region

#Region "Suppliers"

    ''' <summary>
    ''' Fills the supplier combo with active ledgers (status '1') under the 'Sundry Creditors'
    ''' group, limited by the company and branch filter for alias A and sorted by name; the two
    ''' queries differ only in identifier quoting for SQL Server and PostgreSQL.
    ''' </summary>
    Private Sub LoadSuppliers()
        Try
            If obj Is Nothing Then Exit Sub

            Dim query As String
            Dim supplierTable As DataTable = Nothing
            Dim csw As String = Class_db_selection.GetCompanyBranchFilter("A")

            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                query = "SELECT A.ledger_name FROM [account_ledger] A INNER JOIN [account_group] B ON A.parent_group = B.Id WHERE " & csw & " AND A.status = '1' AND B.[account_group_name] = 'Sundry Creditors' ORDER BY A.ledger_name"
                supplierTable = obj.gettable(query)
            Else
                query = "SELECT A.ledger_name FROM account_ledger A INNER JOIN account_group B ON A.parent_group = B.id WHERE " & csw & " AND A.status = '1' AND B.account_group_name = 'Sundry Creditors' ORDER BY A.ledger_name"
                supplierTable = obj.gettable(query)
            End If

            ' Cleared before filling so that calling this again does not duplicate entries; blank
            ' or whitespace-only names are skipped.
            cmbMatchedSupplier.Items.Clear()
            If supplierTable IsNot Nothing Then
                For Each row As DataRow In supplierTable.Rows
                    Dim name As String = Convert.ToString(row(0)).Trim()
                    If name.Length > 0 Then cmbMatchedSupplier.Items.Add(name)
                Next
            End If
        Catch
            ' Suppliers combo will remain empty
        End Try
    End Sub

    ''' <summary>
    ''' Selects the first combo entry that equals, contains, or is contained in the PDF supplier
    ''' name, ignoring case and surrounding spaces; for example, a PDF name "Alpha Foods" selects
    ''' "alpha foods co" if that is the first such entry. With no match the current selection is
    ''' kept.
    ''' </summary>
    Private Sub TryMatchSupplierInCombo(pdfSupplierName As String)
        If String.IsNullOrWhiteSpace(pdfSupplierName) OrElse cmbMatchedSupplier.Items.Count = 0 Then Exit Sub
        Dim needle = pdfSupplierName.Trim().ToLowerInvariant()
        For i As Integer = 0 To cmbMatchedSupplier.Items.Count - 1
            Dim candidate = cmbMatchedSupplier.Items(i).ToString().Trim()
            Dim cl = candidate.ToLowerInvariant()
            If cl = needle OrElse cl.Contains(needle) OrElse needle.Contains(cl) Then
                cmbMatchedSupplier.SelectedIndex = i
                Exit For
            End If
        Next
    End Sub

#End Region

#Region "Product Matching"

    Private Sub btnMatchProducts_Click(sender As Object, e As EventArgs) Handles btnMatchProducts.Click
        MatchProductsWithDatabase()
    End Sub

    ''' <summary>
    ''' For each grid row it tries an exact barcode lookup on the row's item code, then a partial
    ''' name search on its description, and takes the first returned row. It writes the matched
    ''' barcode and product name, and fills the unit only when the cell is empty. Any exception ends
    ''' the loop, but the summary label is still set with the counts reached so far.
    ''' </summary>
    Private Sub MatchProductsWithDatabase()
        Dim matchCount As Integer = 0
        Dim totalCount As Integer = dgvItems.Rows.Count

        Try
            If obj Is Nothing OrElse totalCount = 0 Then
                lblItemMatchInfo.Text = totalCount.ToString() & " items loaded"
                Exit Sub
            End If

            ' Unlike LoadSuppliers, the filter is requested with an empty alias because these
            ' queries use the unaliased view.
            Dim cswRaw As String = Class_db_selection.GetCompanyBranchFilter("")
            Dim isSqlServer As Boolean = (Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server)

            For Each row As DataGridViewRow In dgvItems.Rows
                If row.IsNewRow Then Continue For

                Dim barcode As String = Convert.ToString(row.Cells("colItemCode").Value).Trim()
                Dim description As String = Convert.ToString(row.Cells("colDescription").Value).Trim()

                Dim dt As DataTable = Nothing

                ' Try exact barcode match first
                If Not String.IsNullOrWhiteSpace(barcode) Then
                    ' Single quotes are doubled so the value stays inside the SQL string literal,
                    ' e.g. O'Neil becomes O''Neil.
                    Dim escBarcode = barcode.Replace("'", "''")
                    Dim searchQuery As String
                    If isSqlServer Then
                        searchQuery = "SELECT TOP 1 [barcode], [product_name_EN], [unit] FROM [product_master_quick_search] WHERE [barcode] = '" & escBarcode & "' AND " & cswRaw
                    Else
                        searchQuery = "SELECT barcode, product_name_EN, unit FROM product_master_quick_search WHERE barcode = '" & escBarcode & "' AND " & cswRaw & " LIMIT 1"
                    End If
                    dt = obj.gettable(searchQuery)
                End If

                ' Try partial name match by description
                If (dt Is Nothing OrElse dt.Rows.Count = 0) AndAlso Not String.IsNullOrWhiteSpace(description) Then
                    Dim escDesc = description.Replace("'", "''")
                    Dim searchQuery As String
                    If isSqlServer Then
                        ' The description may appear anywhere in the English or Arabic name. SQL
                        ' Server uses LIKE with an N prefix on the Arabic pattern and TOP 1, while
                        ' PostgreSQL uses case-insensitive ILIKE and LIMIT 1.
                        searchQuery = "SELECT TOP 1 [barcode], [product_name_EN], [unit] FROM [product_master_quick_search] WHERE ([product_name_EN] LIKE '%" & escDesc & "%' OR [product_name_AR] LIKE N'%" & escDesc & "%') AND " & cswRaw
                    Else
                        searchQuery = "SELECT barcode, product_name_EN, unit FROM product_master_quick_search WHERE (product_name_EN ILIKE '%" & escDesc & "%' OR product_name_AR ILIKE '%" & escDesc & "%') AND " & cswRaw & " LIMIT 1"
                    End If
                    dt = obj.gettable(searchQuery)
                End If

                If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
                    ' Result columns are read by position (0 barcode, 1 English name, 2 unit), so
                    ' they must stay in the SELECT order above.
                    row.Cells("colMatchedBarcode").Value = Convert.ToString(dt.Rows(0)(0))
                    row.Cells("colMatchedProduct").Value = Convert.ToString(dt.Rows(0)(1))

                    ' Auto-fill unit from ERP if not set in PDF
                    If String.IsNullOrWhiteSpace(Convert.ToString(row.Cells("colUnit").Value)) Then
                        row.Cells("colUnit").Value = Convert.ToString(dt.Rows(0)(2))
                    End If

                    row.Cells("colMatchStatus").Value = "Matched"
                    StyleMatchRow(row, "Matched")
                    matchCount += 1
                Else
                    row.Cells("colMatchStatus").Value = "Unmatched"
                    StyleMatchRow(row, "Unmatched")
                End If
            Next
        Catch
        End Try

        lblItemMatchInfo.Text = String.Format("{0} items loaded ({1} matched in ERP)", totalCount, matchCount)
    End Sub

    ''' <summary>
    ''' Only the exact status "Matched" gets the green style; any other value, including "Unmatched"
    ''' or an empty string, gets the amber one.
    ''' </summary>
    Private Sub StyleMatchRow(row As DataGridViewRow, status As String)
        If status = "Matched" Then
            row.Cells("colMatchStatus").Style.BackColor = Color.FromArgb(212, 237, 218)
            row.Cells("colMatchStatus").Style.ForeColor = Color.DarkGreen
        Else
            row.Cells("colMatchStatus").Style.BackColor = Color.FromArgb(255, 243, 205)
            row.Cells("colMatchStatus").Style.ForeColor = Color.DarkGoldenrod
        End If
    End Sub

#End Region

#Region "Grid Editing and Recalculation"

    Private Sub btnAddRow_Click(sender As Object, e As EventArgs) Handles btnAddRow.Click
        ' The line number is taken from the current row count, so new rows continue the numbering
        ' that RenumberRows keeps in order.
        Dim nextLine As Integer = dgvItems.Rows.Count + 1
        ' New rows default to one "Pcs" at 0.00 with a 15 percent VAT rate, and start as Unmatched
        ' until the next lookup.
        Dim idx As Object = dgvItems.Rows.Add(nextLine, "", "", "Pcs", "1", "0.00", "15", "0.00", "0.00", "", "", "Unmatched")
        StyleMatchRow(dgvItems.Rows(CInt(idx)), "Unmatched")
        UpdateTotals()
    End Sub

    Private Sub btnDeleteRow_Click(sender As Object, e As EventArgs) Handles btnDeleteRow.Click
        If dgvItems.SelectedRows.Count = 0 Then Exit Sub
        For Each row As DataGridViewRow In dgvItems.SelectedRows
            If Not row.IsNewRow Then dgvItems.Rows.Remove(row)
        Next
        ' Deleting leaves gaps in the line numbers, so they are rewritten as 1..N in the current
        ' grid order.
        RenumberRows()
        UpdateTotals()
    End Sub

    Private Sub RenumberRows()
        For i As Integer = 0 To dgvItems.Rows.Count - 1
            dgvItems.Rows(i).Cells("colLineNo").Value = i + 1
        Next
    End Sub

    Private Sub btnRecalculate_Click(sender As Object, e As EventArgs) Handles btnRecalculate.Click
        RecalculateRowsAndTotals()
    End Sub

    Private Sub dgvItems_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgvItems.CellValueChanged
        If isUpdatingGrid OrElse e.RowIndex < 0 Then Exit Sub

        Dim colName As String = dgvItems.Columns(e.ColumnIndex).Name

        ' Only the five numeric columns trigger recalculation; edits to code, description, unit or
        ' match columns change nothing else.
        If colName <> "colQty" AndAlso colName <> "colUnitPrice" AndAlso
           colName <> "colVatRate" AndAlso colName <> "colVatAmount" AndAlso
           colName <> "colLineTotal" Then Exit Sub

        ' The edited column's name is passed on, so RecalculateRow knows which value to keep and
        ' which to derive.
        RecalculateRow(dgvItems.Rows(e.RowIndex), colName)
        UpdateTotals()
    End Sub

    Private Sub RecalculateRowsAndTotals()
        isUpdatingGrid = True
        For Each row As DataGridViewRow In dgvItems.Rows
            If Not row.IsNewRow Then
                ' Passing "colQty" forces the rate-based branch, so every row's VAT and total are
                ' rebuilt from quantity, price and rate, discarding manual VAT or total edits.
                RecalculateRow(row, "colQty")
            End If
        Next
        isUpdatingGrid = False
        UpdateTotals()
    End Sub

    ''' <summary>
    ''' Subtotal is qty × unit price. An edited VAT amount is kept and the total becomes subtotal +
    ''' VAT. An edited total is kept and VAT becomes the difference, never below zero. Any other
    ''' edit derives VAT from the rate. Example: qty 2, price 10, rate 15 gives VAT 3.00 and total
    ''' 23.00; entering a total of 25 gives VAT 5.00, and a total of 18 gives VAT 0.00.
    ''' </summary>
    Private Sub RecalculateRow(row As DataGridViewRow, triggerCol As String)
        isUpdatingGrid = True

        Try
            Dim qty As Decimal = ParseCellDecimal(row.Cells("colQty").Value)
            Dim unitPrice As Decimal = ParseCellDecimal(row.Cells("colUnitPrice").Value)
            Dim vatRate As Decimal = ParseCellDecimal(row.Cells("colVatRate").Value)

            Dim lineSubtotal As Decimal = qty * unitPrice

            If triggerCol = "colVatAmount" Then
                Dim vatAmt As Decimal = ParseCellDecimal(row.Cells("colVatAmount").Value)
                row.Cells("colLineTotal").Value = (lineSubtotal + vatAmt).ToString("0.00", CultureInfo.InvariantCulture)
            ElseIf triggerCol = "colLineTotal" Then
                Dim total As Decimal = ParseCellDecimal(row.Cells("colLineTotal").Value)
                Dim vatAmt As Decimal = Math.Max(0D, total - lineSubtotal)
                row.Cells("colVatAmount").Value = vatAmt.ToString("0.00", CultureInfo.InvariantCulture)
            Else
                ' VAT is rounded to 2 decimals before it is added, so the line total is exactly
                ' the two displayed parts added together.
                Dim vatAmt As Decimal = Math.Round(lineSubtotal * (vatRate / 100D), 2)
                row.Cells("colVatAmount").Value = vatAmt.ToString("0.00", CultureInfo.InvariantCulture)
                row.Cells("colLineTotal").Value = (lineSubtotal + vatAmt).ToString("0.00", CultureInfo.InvariantCulture)
            End If
        Finally
            isUpdatingGrid = False
        End Try
    End Sub

    ''' <summary>
    ''' The subtotal is recomputed from qty × price, but VAT and grand total are summed from the
    ''' cells as shown, so manually edited VAT or totals show up here. Example: rows of 23.00 and
    ''' 11.50 give a grand total of 34.50.
    ''' </summary>
    Private Sub UpdateTotals()
        Dim subTotal As Decimal = 0D
        Dim vatTotal As Decimal = 0D
        Dim grandTotal As Decimal = 0D

        For Each row As DataGridViewRow In dgvItems.Rows
            If row.IsNewRow Then Continue For

            Dim qty As Decimal = ParseCellDecimal(row.Cells("colQty").Value)
            Dim unitPrice As Decimal = ParseCellDecimal(row.Cells("colUnitPrice").Value)
            Dim vatAmt As Decimal = ParseCellDecimal(row.Cells("colVatAmount").Value)
            Dim lineTot As Decimal = ParseCellDecimal(row.Cells("colLineTotal").Value)

            subTotal += qty * unitPrice
            vatTotal += vatAmt
            grandTotal += lineTot
        Next

        txtSubtotal.Text = subTotal.ToString("0.00", CultureInfo.InvariantCulture)
        txtVatTotal.Text = vatTotal.ToString("0.00", CultureInfo.InvariantCulture)
        txtGrandTotal.Text = grandTotal.ToString("0.00", CultureInfo.InvariantCulture)
        lblItemMatchInfo.Text = dgvItems.Rows.Count.ToString() & " items loaded"
    End Sub

#End Region

#Region "Export and Navigation"

    Private Sub btnExportCsv_Click(sender As Object, e As EventArgs) Handles btnExportCsv.Click
        If dgvItems.Rows.Count = 0 Then
            MessageBox.Show("No items to export.", "Export CSV", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' Suggests a file name built from the invoice number, e.g. "INV-7" gives
        ' purchase_INV-7.csv, or a generic name when the number is blank.
        saveCsvDialog.FileName = If(String.IsNullOrWhiteSpace(txtInvoiceNo.Text), "purchase_invoice.csv", "purchase_" & txtInvoiceNo.Text.Trim() & ".csv")

        If saveCsvDialog.ShowDialog() <> DialogResult.OK Then Exit Sub

        Try
            Dim sb As New StringBuilder()
            sb.AppendLine("LineNo,PDFCode,Description,Unit,Qty,UnitPrice,VatRate,VatAmount,LineTotal,ERPBarcode,ERPProduct,Status")

            For Each row As DataGridViewRow In dgvItems.Rows
                If row.IsNewRow Then Continue For
                Dim cells As New List(Of String)
                ' Cells are written in grid column order, each wrapped in double quotes with inner
                ' quotes doubled, so commas and quotes inside descriptions do not split fields;
                ' e.g. 5" pipe is written as "5"" pipe".
                For Each cell As DataGridViewCell In row.Cells
                    Dim val As String = Convert.ToString(cell.Value).Replace("""", """""")
                    cells.Add("""" & val & """")
                Next
                sb.AppendLine(String.Join(",", cells))
            Next

            File.WriteAllText(saveCsvDialog.FileName, sb.ToString(), Encoding.UTF8)

            MessageBox.Show("Exported successfully to:" & Environment.NewLine & saveCsvDialog.FileName,
                            "Export CSV", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            MessageBox.Show("Failed to export CSV: " & ex.Message, "Export Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnSendToPurchase_Click(sender As Object, e As EventArgs) Handles btnSendToPurchase.Click
        Try
            ' The shared value is set before the voucher form is created and shown. The new form
            ' becomes an MDI child only when this form is one.
            Class_sharedData.ParentVoucher = "Purchase Invoice" ' tell the voucher which type to open
            Dim purchaseForm As New voucherForm()
            If Me.MdiParent IsNot Nothing Then purchaseForm.MdiParent = Me.MdiParent
            purchaseForm.Show()
        Catch ex As Exception
            MessageBox.Show("Could not open Purchase Invoice form: " & ex.Message, "Open Purchase Invoice", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Resets every input to its starting state; UpdateTotals then zeros the footer because the
    ''' grid is empty.
    ''' </summary>
    Private Sub btnClear_Click(sender As Object, e As EventArgs) Handles btnClear.Click
        txtPdfPath.Clear()
        txtSupplierName.Clear()
        txtSupplierVat.Clear()
        txtInvoiceNo.Clear()
        dtpInvoiceDate.Value = Date.Today
        cmbMatchedSupplier.SelectedIndex = -1
        txtRawText.Clear()
        dgvItems.Rows.Clear()
        lblExtractionStatus.Text = "Select a supplier PDF invoice to extract items"
        UpdateTotals()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Close()
    End Sub

#End Region

#Region "Helpers"

    ''' <summary>
    ''' Strips commas as thousands separators and parses with the invariant culture; anything
    ''' unparsable, Nothing, or empty gives 0. Example: "1,234.50" gives 1234.50, and "abc" gives 0.
    ''' </summary>
    Private Shared Function ParseCellDecimal(val As Object) As Decimal
        Dim s As String = Convert.ToString(val).Replace(",", "").Trim()
        Dim d As Decimal = 0D
        Decimal.TryParse(s, NumberStyles.Any, CultureInfo.InvariantCulture, d)
        Return d
    End Function

#End Region

End Class
