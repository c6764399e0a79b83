Imports System.Data.SqlClient

Imports System.Data.OleDb
Imports Org.BouncyCastle.Asn1.Cmp
Imports System.ComponentModel
Imports System.Windows.Forms

Imports Guna.UI2.WinForms
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Text.RegularExpressions
Imports System.Globalization
Imports Newtonsoft.Json

Imports Newtonsoft.Json.Linq


Partial Public Class voucherForm
    Inherits System.Windows.Forms.Form

    ' Property to store the parent voucher type


    ' Global variable to track language


    ' Check if item is below its minimum (or above its maximum) quantity
    Public Sub CheckMinQtyAlert(Optional targetBarcode As String = "", Optional targetItemId As String = "")

        ' Any exception in the check only hides the alert, so a failed query never blocks entry on
        ' the voucher.
        Try
            ' Only check if min_qty is "Yes"
            If min_qty <> "Yes" Then
                below_min_qty.Visible = False
                Return
            End If

            ' If no rows, hide alert
            If DataGridView1.Rows.Count = 0 Then
                below_min_qty.Visible = False
                Return
            End If

            ' If target item is not specified, use current row
            If String.IsNullOrEmpty(targetBarcode) AndAlso String.IsNullOrEmpty(targetItemId) Then
                ' The grid's new-row placeholder is skipped because it holds no item yet.
                If DataGridView1.CurrentRow IsNot Nothing AndAlso Not DataGridView1.CurrentRow.IsNewRow Then
                    targetBarcode = If(DataGridView1.CurrentRow.Cells("Barcode").Value IsNot Nothing, DataGridView1.CurrentRow.Cells("Barcode").Value.ToString().Trim(), "")
                    targetItemId = If(DataGridView1.CurrentRow.Cells("itemId").Value IsNot Nothing, DataGridView1.CurrentRow.Cells("itemId").Value.ToString().Trim(), "")
                End If
            End If

            ' If still no target, hide alert
            If String.IsNullOrEmpty(targetBarcode) AndAlso String.IsNullOrEmpty(targetItemId) Then
                below_min_qty.Visible = False
                Return
            End If

            ' Do not trigger min qty alert for service items (no physical balance)
            If IsServiceItem(targetBarcode, targetItemId) Then
                below_min_qty.Visible = False
                Return
            End If

            ' Get the current database stock first
            Dim stockObj As Object = If(Class_db_selection.default_Db_server <> Class_db_selection.selected_Db_server, New Class_postgresqlConnection(), New Class1())

            ' Initialize variables
            Dim currentStock As Decimal
            Dim conversion As Decimal
            Dim minStock As Decimal
            Dim maxStock As Decimal
            Dim sql As String = ""

            ' Get conversion factor and min/max stock from database
            ' IMPORTANT: in inventory mode, rows are added by itemId even when barcode is empty/different.
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                ' MS SQL Server syntax
                If Not String.IsNullOrEmpty(targetItemId) Then
                    sql = "SELECT TOP 1 ISNULL(CurrentStock, 0) AS CurrentStock, ISNULL(conversion, 1) AS conversion, ISNULL(min_stock, 0) AS min_stock, ISNULL(max_stock, 0) AS max_stock FROM [STOCK] WHERE itemId = '" & targetItemId.Replace("'", "''") & "' AND " & GetCompanyBranchFilter("")
                Else
                    sql = "SELECT TOP 1 ISNULL(CurrentStock, 0) AS CurrentStock, ISNULL(conversion, 1) AS conversion, ISNULL(min_stock, 0) AS min_stock, ISNULL(max_stock, 0) AS max_stock FROM [STOCK] WHERE barcode = '" & targetBarcode.Replace("'", "''") & "' AND " & GetCompanyBranchFilter("")
                End If
            Else
                ' PostgreSQL syntax
                If Not String.IsNullOrEmpty(targetItemId) Then
                    sql = "SELECT COALESCE(""CurrentStock"", 0) AS ""CurrentStock"", COALESCE(conversion, 1) AS conversion, COALESCE(min_stock, 0) AS min_stock, COALESCE(max_stock, 0) AS max_stock FROM public.stock WHERE ""itemId"" = '" & targetItemId.Replace("'", "''") & "' AND " & GetCompanyBranchFilter("") & " LIMIT 1"
                Else
                    sql = "SELECT COALESCE(""CurrentStock"", 0) AS ""CurrentStock"", COALESCE(conversion, 1) AS conversion, COALESCE(min_stock, 0) AS min_stock, COALESCE(max_stock, 0) AS max_stock FROM public.stock WHERE barcode = '" & targetBarcode.Replace("'", "''") & "' AND " & GetCompanyBranchFilter("") & " LIMIT 1"
                End If
            End If

            ' gettable fills stockObj.dt. Columns are read by position below, so the SELECT order
            ' must stay CurrentStock, conversion, min_stock, max_stock.
            stockObj.gettable(sql)
            If stockObj.dt Is Nothing OrElse stockObj.dt.Rows.Count = 0 Then
                ' The barcode retry runs only when both keys are known and the itemId lookup found
                ' no STOCK row. With only a barcode, the first query already used it.
                If Not String.IsNullOrEmpty(targetBarcode) AndAlso Not String.IsNullOrEmpty(targetItemId) Then
                    If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                        sql = "SELECT TOP 1 ISNULL(CurrentStock, 0) AS CurrentStock, ISNULL(conversion, 1) AS conversion, ISNULL(min_stock, 0) AS min_stock, ISNULL(max_stock, 0) AS max_stock FROM [STOCK] WHERE barcode = '" & targetBarcode.Replace("'", "''") & "' AND " & GetCompanyBranchFilter("")
                    Else
                        sql = "SELECT COALESCE(""CurrentStock"", 0) AS ""CurrentStock"", COALESCE(conversion, 1) AS conversion, COALESCE(min_stock, 0) AS min_stock, COALESCE(max_stock, 0) AS max_stock FROM public.stock WHERE barcode = '" & targetBarcode.Replace("'", "''") & "' AND " & GetCompanyBranchFilter("") & " LIMIT 1"
                    End If
                    stockObj.gettable(sql)
                End If
            End If
            If stockObj.dt IsNot Nothing AndAlso stockObj.dt.Rows.Count > 0 Then
                ' Get current stock straight from STOCK
                currentStock = Val(stockObj.dt.Rows(0)(0).ToString())
                ' Get conversion factor
                conversion = Val(stockObj.dt.Rows(0)(1).ToString())
                ' A zero or negative factor becomes 1 so the division into item units cannot
                ' divide by zero. For example, CurrentStock 120 with conversion 12 gives 10 units.
                If conversion <= 0 Then conversion = 1
                ' Get min and max stock
                minStock = Val(stockObj.dt.Rows(0)(2).ToString())
                ' ISNULL/COALESCE turn a missing min or max into 0, and 0 means that limit is not
                ' set.
                maxStock = Val(stockObj.dt.Rows(0)(3).ToString())

            Else
                below_min_qty.Visible = False
                Return
            End If

            ' No min or max stock defined - nothing to check
            If minStock <= 0 AndAlso maxStock <= 0 Then
                below_min_qty.Visible = False
                Return
            End If

            ' Calculate how much of this item is already in the grid
            Dim qtyInGrid As Decimal = 0
            ' Every grid row for the item is summed, including the current row, so the same item
            ' entered on several lines counts once in total.
            For Each row As DataGridViewRow In DataGridView1.Rows
                If Not row.IsNewRow Then
                    Dim rowBarcode As String = If(row.Cells("Barcode").Value IsNot Nothing, row.Cells("Barcode").Value.ToString().Trim(), "")
                    Dim rowItemId As String = If(row.Cells("itemId").Value IsNot Nothing, row.Cells("itemId").Value.ToString().Trim(), "")

                    ' Match by itemId first if available, otherwise by barcode
                    If (Not String.IsNullOrEmpty(targetItemId)) AndAlso (rowItemId = targetItemId) OrElse _
                       (Not String.IsNullOrEmpty(targetBarcode)) AndAlso (rowBarcode = targetBarcode) Then

                        ' A row matches by itemId or by barcode, because AndAlso binds tighter
                        ' than OrElse.
                        qtyInGrid += Val(row.Cells("Qty").Value)
                    End If
                End If
            Next

            ' Stock expressed in the item's unit using the conversion factor
            Dim stockQty As Decimal = If(conversion = 1, currentStock, currentStock / conversion)

            ' ALSO check if we are EDITING an existing voucher
            ' When editing, add back the quantity already saved in this voucher
            If Editing_Label.Visible AndAlso Not String.IsNullOrWhiteSpace(invoicenotxt.Text) AndAlso Not String.IsNullOrWhiteSpace(TransactionTableName) Then
                ' Only these voucher types add back the quantity already saved. Rows reloaded from
                ' the saved voucher are counted again in qtyInGrid, so without the add-back they
                ' would be subtracted twice.
                If (Me.Parent_Voucher = "Sales Invoice" OrElse Me.Parent_Voucher = "Debit Note") OrElse Me.Parent_Voucher = "Damage" Then
                    Dim original_obj As Object = If(Class_db_selection.default_Db_server <> Class_db_selection.selected_Db_server, New Class_postgresqlConnection(), New Class1())
                    ' Get TOTAL quantity for this specific voucher from transaction table (all rows, not just items currently in grid)
                    If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                        ' MS SQL Server syntax
                        Dim voucherTypeFilter As String = ""
                        ' Rows with a NULL voucher_type_id are also included. An empty voucherId
                        ' drops the type filter altogether.
                        If Not String.IsNullOrWhiteSpace(voucherId) Then voucherTypeFilter = " AND (A.[voucher_type_id] = '" & voucherId.Replace("'", "''") & "' OR A.[voucher_type_id] IS NULL)"
                        If Not String.IsNullOrEmpty(targetItemId) Then
                            ' On SQL Server the transaction table holds voucher_no and itemid
                            ' directly. A barcode target needs the join to product_items.
                            original_obj.gettable("SELECT ISNULL(SUM(ISNULL(A.[qty], 0)), 0) FROM [" & TransactionTableName & "] A WHERE A.[voucher_no] = '" & invoicenotxt.Text.Replace("'", "''") & "'" & voucherTypeFilter & " AND A.[itemid] = '" & targetItemId.Replace("'", "''") & "' AND " & GetCompanyBranchFilter("A"))
                        ElseIf Not String.IsNullOrEmpty(targetBarcode) Then
                            original_obj.gettable("SELECT ISNULL(SUM(ISNULL(A.[qty], 0)), 0) FROM [" & TransactionTableName & "] A INNER JOIN [product_items] B ON A.[itemid] = B.[itemId] AND " & GetCompanyBranchFilter("B") & " WHERE A.[voucher_no] = '" & invoicenotxt.Text.Replace("'", "''") & "'" & voucherTypeFilter & " AND B.[barcode] = '" & targetBarcode.Replace("'", "''") & "' AND " & GetCompanyBranchFilter("A"))
                        End If
                    Else
                        ' PostgreSQL syntax
                        If Not String.IsNullOrEmpty(targetItemId) Then
                            ' On PostgreSQL the voucher number sits on the invoice table reached
                            ' through voucher_no_id, and barcode_id holds the item id. Table names
                            ' are lower-cased here, and no voucher type filter is applied.
                            original_obj.gettable("SELECT COALESCE(SUM(COALESCE(A.qty, 0)), 0) FROM public." & TransactionTableName.ToLower() & " A INNER JOIN public." & InvoiceTableName.ToLower() & " INV ON A.voucher_no_id = INV.id WHERE INV.voucher_no = '" & invoicenotxt.Text.Replace("'", "''") & "' AND A.barcode_id = '" & targetItemId.Replace("'", "''") & "' AND " & GetCompanyBranchFilter("INV"))
                        ElseIf Not String.IsNullOrEmpty(targetBarcode) Then
                            original_obj.gettable("SELECT COALESCE(SUM(COALESCE(A.qty, 0)), 0) FROM public." & TransactionTableName.ToLower() & " A INNER JOIN public." & InvoiceTableName.ToLower() & " INV ON A.voucher_no_id = INV.id INNER JOIN public.product_items PI ON A.barcode_id = PI.id WHERE INV.voucher_no = '" & invoicenotxt.Text.Replace("'", "''") & "' AND PI.barcode = '" & targetBarcode.Replace("'", "''") & "' AND " & GetCompanyBranchFilter("INV"))
                        End If
                    End If

                    If original_obj.dt IsNot Nothing AndAlso original_obj.dt.Rows.Count > 0 Then
                        ' SUM is wrapped in ISNULL/COALESCE, so no matching rows gives 0 rather
                        ' than NULL.
                        If Not IsDBNull(original_obj.dt.Rows(0)(0)) Then
                            stockQty += Val(original_obj.dt.Rows(0)(0).ToString())
                        End If
                    End If
                End If
            End If


            ' Calculate available quantity
            ' Available = stock (plus quantity already saved in this voucher) - qtyInGrid
            Dim availableQty As Decimal = stockQty - qtyInGrid

            ' Low stock alert
            If minStock > 0 AndAlso availableQty <= minStock Then
                ' The comparison is inclusive. For example, stock 10, 8 in the grid and min_stock
                ' 2 give an available 2, which triggers the alert. The low check runs first, so it
                ' wins when both limits are met.
                below_min_qty.Text = If(language = "AR", "تحت الحد الأدنى للكمية", "Below Minimum Quantity")
                below_min_qty.ForeColor = Color.Yellow
                below_min_qty.Visible = True
                below_min_qty.BringToFront()

                ' High stock alert
            ElseIf maxStock > 0 AndAlso availableQty >= maxStock Then
                ' Reached only when the low check did not fire. Available quantity equal to
                ' max_stock already counts as above maximum.
                below_min_qty.Text = If(language = "AR", "فوق الحد الأقصى للكمية", "Above Maximum Quantity")
                below_min_qty.ForeColor = Color.Orange
                below_min_qty.Visible = True
                below_min_qty.BringToFront()

            Else
                ' Normal stock level - hide alert
                below_min_qty.Visible = False
            End If

        Catch ex As Exception
            ' The alert is hidden, not left showing a stale message from an earlier row.
            below_min_qty.Visible = False
        End Try
    End Sub


    ''' <summary>
    ''' Only the first row whose barcode text equals barcode_number is shown. The cell is compared
    ''' without trimming, unlike in CheckMinQtyAlert.
    ''' </summary>
    Private Sub additionalItemdetail(barcode_number)
        ' Check BOTH parent voucher AND column visibility setting
        If Parent_Voucher = "Sales Invoice" AndAlso Class_column_visibility.AdditionalSummaryPanel = "Yes" Then

            For Each row As DataGridViewRow In DataGridView1.Rows
                If row.Cells("Barcode").Value IsNot Nothing AndAlso row.Cells("Barcode").Value.ToString() = barcode_number Then
                    Dim productName As String = row.Cells("Description").Value.ToString()
                    Dim quantity As String = row.Cells("Qty").Value.ToString()

                    ' Price with inclusive logic (calculate inclusive price only for display)
                    Dim price As Decimal = Val(row.Cells("Price").Value)
                    Dim vatRate As Decimal = Val(row.Cells("vat_cgst_rate").Value)
                    Dim displayPrice As String

                    ' When checked, the grid price already includes tax and is shown as it is.
                    If inclusiveTaxPrice_checkbox.Checked Then
                        ' Price is already inclusive - don't add tax for display
                        displayPrice = Format(price, "0.00")
                    Else
                        ' Price is exclusive - calculate inclusive price for display only
                        Dim inclusivePrice As Decimal = price + (price * vatRate / 100)
                        ' Display only, not written back. For example, price 100 at 15% gives
                        ' 115.00.
                        displayPrice = Format(inclusivePrice, "0.00")
                    End If

                    Dim itemTotal As String = row.Cells("Item_total").Value.ToString()

                    ' Update the voucherSummaryPanelForm
                    voucherSummaryPanelForm.productname_taxt.Text = productName
                    ' Writes to the voucherSummaryPanelForm default instance.
                    voucherSummaryPanelForm.qty_label.Text = quantity
                    voucherSummaryPanelForm.price_label.Text = displayPrice
                    voucherSummaryPanelForm.item_total_label.Text = itemTotal
                    Exit For ' Exit the loop once the item is found
                End If
            Next

        End If
    End Sub


    ' Returns the entry date formatted with ar_cultur

    Public Function GetAutoHijriDate() As String
        ' If formatting with ar_cultur fails, the date is returned in the current culture's format
        ' instead.
        Try
            If language = "AR" Then
                Return TranslateNumerals(entrydate.Value.ToString("yyyy/MM/dd", ar_cultur))
            Else
                Return entrydate.Value.ToString("yyyy/MM/dd", ar_cultur)
            End If

        Catch ex As Exception
            Return entrydate.Value.ToString("yyyy/MM/dd")
        End Try

    End Function

    ''' <summary>
    ''' Loads terms only on SQL Server. On PostgreSQL the combo is left as it is.
    ''' </summary>
    Private Sub LoadPaymentTermsCombo()

        Try


            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                Dim termsCol As String = If(language = "AR", "payment_terms_ar", "payment_terms_en")
                ' Only active terms (status = 1) are loaded, shortest credit first. termsCol picks
                ' the English or Arabic name to display.
                Dim sqlPt As String = "SELECT id, payment_terms_en, payment_terms_ar, credit_days FROM [payment_terms] WHERE status = 1 AND " & GetCompanyBranchFilter("") & " ORDER BY credit_days ASC, id ASC"
                obj.gettable(sqlPt)

                ' Detached so that binding and resetting the index do not recalculate the due
                ' date. Both SelectedIndexChanged and TextChanged are removed while loading.
                RemoveHandler PaymentTermsCombo.SelectedIndexChanged, AddressOf PaymentTermsCombo_SelectedIndexChanged
                RemoveHandler PaymentTermsCombo.TextChanged, AddressOf PaymentTermsCombo_SelectedIndexChanged
                PaymentTermsCombo.DataSource = Nothing
                PaymentTermsCombo.Items.Clear()

                If obj.dt.Rows.Count > 0 Then
                    PaymentTermsCombo.DisplayMember = termsCol
                    PaymentTermsCombo.ValueMember = "id"
                    PaymentTermsCombo.DataSource = obj.dt
                    ' Leaves no term selected, so loading alone never moves the due date.
                    PaymentTermsCombo.SelectedIndex = -1 ' Use text matching instead
                End If

                ' Re-add SelectedIndexChanged after loading data
                AddHandler PaymentTermsCombo.SelectedIndexChanged, AddressOf PaymentTermsCombo_SelectedIndexChanged
                AddHandler PaymentTermsCombo.TextChanged, AddressOf PaymentTermsCombo_SelectedIndexChanged
            End If


        Catch ex As Exception
            RemoveHandler PaymentTermsCombo.SelectedIndexChanged, AddressOf PaymentTermsCombo_SelectedIndexChanged
            RemoveHandler PaymentTermsCombo.TextChanged, AddressOf PaymentTermsCombo_SelectedIndexChanged
            AddHandler PaymentTermsCombo.SelectedIndexChanged, AddressOf PaymentTermsCombo_SelectedIndexChanged
            AddHandler PaymentTermsCombo.TextChanged, AddressOf PaymentTermsCombo_SelectedIndexChanged
        End Try
    End Sub

    ' Set order date based ONLY on user selection in PaymentTermsCombo

    Private Sub UpdateDueDateFromPaymentTerms()


        ' Only update if user has selected or typed a payment terms value
        If String.IsNullOrWhiteSpace(PaymentTermsCombo.Text) Then Exit Sub

        Dim selectedTerm As String = PaymentTermsCombo.Text.Trim()

        Dim lower As String = selectedTerm.ToLower()
        Dim daysToAdd As Integer = 0
        Dim foundInDb As Boolean = False

        ' Credit days are resolved in this order: the bound row's credit_days, then a database
        ' lookup by name, then guessing from the text.
        If PaymentTermsCombo.SelectedIndex >= 0 AndAlso PaymentTermsCombo.SelectedItem IsNot Nothing Then
            Try
                Dim selectedRow = TryCast(PaymentTermsCombo.SelectedItem, System.Data.DataRowView)
                If selectedRow IsNot Nothing AndAlso selectedRow("credit_days") IsNot DBNull.Value Then
                    daysToAdd = Convert.ToInt32(selectedRow("credit_days"))
                    foundInDb = True
                End If
            Catch

            End Try
        End If

        ' For SQL Server: fallback to DB if user typed a text not selected from dropdown
        If Not foundInDb Then
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                Try
                    ' Matches the typed text against either the English or the Arabic name. Unlike
                    ' the combo load, this lookup is not restricted to active terms.
                    Dim sqlPt As String = "SELECT credit_days FROM [payment_terms] WHERE " & GetCompanyBranchFilter("") & " AND (payment_terms_en = N'" & selectedTerm.Replace("'", "''") & "' OR payment_terms_ar = N'" & selectedTerm.Replace("'", "''") & "')"
                    obj.gettable(sqlPt)
                    If obj.dt.Rows.Count > 0 AndAlso obj.dt.Rows(0)(0) IsNot DBNull.Value Then
                        daysToAdd = Convert.ToInt32(obj.dt.Rows(0)(0))
                        foundInDb = True
                    End If
                Catch

                End Try
            End If
        End If

        If Not foundInDb Then

            ' The first match wins, in this order. The text is searched for the digits as a
            ' whole number only.
            If Regex.IsMatch(lower, "(?<!\d)7(?!\d)") Then
                daysToAdd = 7
            ElseIf Regex.IsMatch(lower, "(?<!\d)15(?!\d)") Then
                daysToAdd = 15
            ElseIf Regex.IsMatch(lower, "(?<!\d)30(?!\d)") Then
                daysToAdd = 30
            ElseIf Regex.IsMatch(lower, "(?<!\d)45(?!\d)") Then
                daysToAdd = 45
            ElseIf Regex.IsMatch(lower, "(?<!\d)60(?!\d)") Then
                daysToAdd = 60
            ElseIf Regex.IsMatch(lower, "(?<!\d)90(?!\d)") Then
                daysToAdd = 90
            ElseIf lower.Contains("cash") OrElse lower.Contains("receipt") OrElse lower.Contains("immediate") OrElse lower.Contains("نقدي") Then
                ' Cash-type terms put the due date on the entry date.
                daysToAdd = 0
            Else
                ' Attempt to parse a number from the text (e.g. "15 يوم")
                Dim numText As String = Regex.Match(lower, "\d+").Value
                If Not String.IsNullOrEmpty(numText) Then
                    ' If the number cannot be parsed, including one too large for Integer,
                    ' TryParse leaves daysToAdd at 0.
                    Integer.TryParse(numText, daysToAdd)
                End If
            End If
        End If

        ' Set orderDatePicker based only on user choice
        orderDatePicker.Value = entrydate.Value.AddDays(daysToAdd)
        ' Checking the picker marks the due date as set. For example, 30 credit days put it 30
        ' days after the entry date.
        orderDatePicker.Checked = True
    End Sub

    ''' <summary>
    ''' TextChanged is handled too, so a typed term recalculates the due date as well as a picked
    ''' one.
    ''' </summary>
    Private Sub PaymentTermsCombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles PaymentTermsCombo.SelectedIndexChanged, PaymentTermsCombo.TextChanged

        ' Only set the order date based on payment terms
        UpdateDueDateFromPaymentTerms()
    End Sub

    ' Handler to update hijri date label and set orderDatePicker based only on user choice of PaymentTermsCombo
    Private Sub entrydate_ValueChanged(sender As Object, e As EventArgs) Handles entrydate.ValueChanged
        ' Update the due date from the payment terms
        UpdateDueDateFromPaymentTerms()

        ' Update the HijriDateLabel
        Try
            ' The due date is recalculated before the label because it is also based on the entry
            ' date.
            If language = "AR" Then
                hijriDateLabel.Text = TranslateNumerals(entrydate.Value.ToString("yyyy/MM/dd", ar_cultur))
            Else
                hijriDateLabel.Text = entrydate.Value.ToString("yyyy/MM/dd", ar_cultur)
            End If
        Catch ex As Exception
            hijriDateLabel.Text = entrydate.Value.ToString("yyyy/MM/dd")
        End Try

        ' The layout is redone after the label text changes, not only on resize.
        ArrangeTopRightLabels()
    End Sub


    Private Sub voucherForm_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ArrangeTopRightLabels()
    End Sub

End Class
