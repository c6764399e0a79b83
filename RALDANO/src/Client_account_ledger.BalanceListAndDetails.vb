' Fills a two-column balance list (DataGridView2) with one row per customer or supplier ledger,
' taken from the stored procedure sp_GetClientBalancesList. Choosing a row by click or Enter, or
' typing an id into ledgerIdtxt, looks the ledger up by id, fills the detail boxes and then calls
' datafetch to load the statement. Radio buttons switch between customer and supplier mode through
' SetLedgerMode, which keeps ledgertype and ledger_type equal, clears the form and reloads the
' list; other buttons switch between pending-only and all ledgers. The code shares form state:
' ledgertype, language, CompanyId, BranchId, isLoading, selectedClientName and the command on obj.
' Loading is skipped while isLoading is set or CompanyId is empty.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports Guna.UI2.WinForms
Partial Public Class Client_account_ledger
    Inherits System.Windows.Forms.Form

    ' Arrange DataGridView for two columns
    Private Sub ArrangeDataGridView2()
        ' Layout is suspended while the grid is restyled and resumed at the end, so the grid lays
        ' out once instead of after every property change.
        With DataGridView2
            .SuspendLayout()

            SetDoubleBuffered(DataGridView2)

            ' Structure & Behavior
            .AutoGenerateColumns = False
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToResizeRows = False
            .AllowUserToResizeColumns = False
            .RowHeadersVisible = False
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .MultiSelect = False

            ' Colors, Border & Grid
            .BackgroundColor = Color.White
            .BorderStyle = BorderStyle.FixedSingle
            .GridColor = Color.FromArgb(226, 232, 240)

            ' This matches the height that clientBalanceDetails sets on each added row.
            .RowTemplate.Height = 38

            ' Column Headers
            .ColumnHeadersVisible = True
            .ColumnHeadersHeight = 35
            .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
            ' WinForms ignores the header colours below unless header visual styles are turned
            ' off.
            .EnableHeadersVisualStyles = False
            .ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single

            .ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(241, 245, 249)
            .ColumnHeadersDefaultCellStyle.ForeColor = Color.FromArgb(30, 41, 59)
            ' The header selection colours equal the normal ones, so a selected header looks the
            ' same as an unselected one.
            .ColumnHeadersDefaultCellStyle.SelectionBackColor = Color.FromArgb(241, 245, 249)
            .ColumnHeadersDefaultCellStyle.SelectionForeColor = Color.FromArgb(30, 41, 59)
            .ColumnHeadersDefaultCellStyle.Font = New Font("Tahoma", 9.5F, FontStyle.Bold)
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            .DefaultCellStyle.BackColor = Color.White
            .DefaultCellStyle.ForeColor = Color.Black
            .DefaultCellStyle.Font = New Font("Tahoma", 9.5F, FontStyle.Regular)
            .DefaultCellStyle.SelectionBackColor = Color.FromArgb(224, 231, 255)
            .DefaultCellStyle.SelectionForeColor = Color.Black

            .AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(248, 250, 252)
            .AlternatingRowsDefaultCellStyle.SelectionBackColor = Color.FromArgb(224, 231, 255)
            .AlternatingRowsDefaultCellStyle.SelectionForeColor = Color.Black

            ' --- Column Setup ---
            Dim nameHeader As String = If(language = "AR",
                                      If(ledgertype = "Sundry Creditors", "اسم المورد", "اسم العميل"),
                                      If(ledgertype = "Sundry Creditors", "Supplier Name", "Customer Name"))
            ' The name header depends on both language and ledgertype. With language "EN" and
            ' ledgertype "Sundry Creditors" it reads "Supplier Name"; any other ledgertype gives
            ' "Customer Name".
            Dim balanceHeader As String = If(language = "AR", "الرصيد", "Balance")

            Dim nameAlign As DataGridViewContentAlignment = DataGridViewContentAlignment.MiddleLeft

            Dim balanceAlign As DataGridViewContentAlignment =
            DataGridViewContentAlignment.MiddleCenter

            ' The columns are rebuilt only when there are not exactly two of them. Otherwise the
            ' existing columns, addressed by index, are restyled in place, so a language or mode
            ' switch updates the headers without recreating the columns.
            If .Columns.Count <> 2 Then
                .Columns.Clear()

                Dim colName As New DataGridViewTextBoxColumn()
                colName.Name = "colClientName"
                colName.HeaderText = nameHeader
                colName.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                colName.DefaultCellStyle.Alignment = nameAlign
                colName.DefaultCellStyle.Padding = New Padding(8, 0, 8, 0)
                colName.HeaderCell.Style.Alignment = nameAlign
                colName.HeaderCell.Style.Padding = New Padding(8, 0, 8, 0)
                colName.ReadOnly = True

                Dim colBalance As New DataGridViewTextBoxColumn()
                colBalance.Name = "colBalance"
                colBalance.HeaderText = balanceHeader
                ' The balance column keeps a fixed 110 pixels while the Fill name column takes all
                ' remaining width.
                colBalance.Width = 110
                colBalance.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                colBalance.DefaultCellStyle.Alignment = balanceAlign
                colBalance.DefaultCellStyle.Font = New Font("Tahoma", 9.5F, FontStyle.Bold)
                colBalance.HeaderCell.Style.Alignment = balanceAlign
                colBalance.ReadOnly = True

                .Columns.AddRange(colName, colBalance)
            Else
                .Columns(0).HeaderText = nameHeader
                .Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                .Columns(0).DefaultCellStyle.Alignment = nameAlign
                .Columns(0).DefaultCellStyle.Padding = New Padding(8, 0, 8, 0)
                .Columns(0).HeaderCell.Style.Alignment = nameAlign
                .Columns(0).HeaderCell.Style.Padding = New Padding(8, 0, 8, 0)

                .Columns(1).HeaderText = balanceHeader
                .Columns(1).Width = 110
                .Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                .Columns(1).DefaultCellStyle.Alignment = balanceAlign
                .Columns(1).DefaultCellStyle.Font = New Font("Tahoma", 9.5F, FontStyle.Bold)
                .Columns(1).HeaderCell.Style.Alignment = balanceAlign
            End If

            .ResumeLayout()
        End With
    End Sub


    ' Calculate and display balance in DataGridView2
    Private Sub clientBalanceDetails()
        ' Ensure shared values are available
        If String.IsNullOrEmpty(CompanyId) Then
            InitializeSharedData()
        End If

        ' Prevents running on first load or if values aren't ready.
        If isLoading OrElse String.IsNullOrEmpty(CompanyId) Then Return

        ' The grid is rearranged on every reload, so the headers always follow the current
        ' language and ledgertype.
        ArrangeDataGridView2()
        DataGridView2.SuspendLayout()

        Try
            DataGridView2.Rows.Clear()

            ' Variables needed for processing each row
            Dim balance As String
            Dim balanceColor As Color

            ' Any ledgertype other than exactly "Sundry Debtors" is sent as "Sundry Creditors".
            Dim ledgerMode = If(ledgertype = "Sundry Debtors", "Sundry Debtors", "Sundry Creditors")
            Dim onlyPending As Integer = If(PendingClientsRad.Checked, 1, 0)

            ' The command object on obj is reused across calls. Its old parameters are cleared
            ' first so they do not carry into this call, and the type, text and parameters must
            ' all be set before gettablestore runs. The result is then read from obj.dt.
            obj.cmd.Parameters.Clear()
            obj.cmd.CommandType = CommandType.StoredProcedure
            obj.cmd.CommandText = "sp_GetClientBalancesList"

            ' Val turns the id text into a number. Leading digits are kept and non-numeric text
            ' becomes 0.
            obj.cmd.Parameters.AddWithValue("@company", Val(CompanyId))
            obj.cmd.Parameters.AddWithValue("@branch", Val(BranchId))
            obj.cmd.Parameters.AddWithValue("@ledger_mode", ledgerMode)
            obj.cmd.Parameters.AddWithValue("@onlyPending", onlyPending)
            ' Financial year parameter
            Dim fyValue As Integer = CInt(Val(Class_sharedData.financialYear))
            ' Only a positive year number is passed. A value of zero or below, including
            ' non-numeric text, sends a database NULL instead.
            obj.cmd.Parameters.AddWithValue("@financialYear", If(fyValue > 0, CType(fyValue, Object), DBNull.Value))

            obj.gettablestore("sp_GetClientBalancesList")

            If obj.dt IsNot Nothing AndAlso obj.dt.Rows.Count > 0 Then
                For i = 0 To obj.dt.Rows.Count - 1
                    ' The balance goes through its text form and Val, so a value that cannot be
                    ' read as a number becomes 0.
                    Dim rawBalance As Decimal = CDec(Val(obj.dt.Rows(i)("balance").ToString()))

                    ' The sign is shown only by colour. For example, -125.5 displays as "125.50"
                    ' in red and 40 displays as "40.00" in green. Zero counts as non-negative and
                    ' is shown green.
                    If rawBalance < 0 Then
                        balance = Format(Math.Abs(rawBalance), "0.00")
                        balanceColor = Color.Red
                    Else
                        balance = Format(rawBalance, "0.00")
                        balanceColor = Color.Green
                    End If


                    Dim ledgerNameAr As String = obj.dt.Rows(i)("ledger_name_ar").ToString()
                    Dim ledger_name As String = obj.dt.Rows(i)("ledger_name").ToString()
                    Dim displayName As String
                    ' The Arabic name is used only in Arabic mode and only when it is not blank;
                    ' every other case shows the English name.
                    If language = "AR" AndAlso Not String.IsNullOrWhiteSpace(ledgerNameAr) Then
                        displayName = ledgerNameAr
                    Else
                        displayName = ledger_name
                    End If

                    If String.IsNullOrWhiteSpace(displayName) Then
                        displayName = ledger_name
                    End If

                    ' Add row to DataGridView2 with 2 columns only
                    Dim rowIndex As Integer = DataGridView2.Rows.Add({displayName, balance})
                    ' Rows.Add with an array puts the name in column 0 and the formatted balance
                    ' in column 1.
                    DataGridView2.Rows(rowIndex).Height = 38

                    ' The ledger id is stored as text in the row Tag. The click and Enter handlers
                    ' read it to load the ledger by id, and fall back to the visible name when it
                    ' is missing.
                    DataGridView2.Rows(rowIndex).Tag = obj.dt.Rows(i)("id").ToString()


                    ' The colour is set on the cell itself. SelectionChanged copies it to the
                    ' selection colour so it stays visible on a selected row.
                    DataGridView2.Rows(rowIndex).Cells(1).Style.ForeColor = balanceColor
                Next

                ' Filling the grid makes the first row current, so its highlight is removed to
                ' show no ledger as chosen.
                If DataGridView2.CurrentRow IsNot Nothing Then
                    DataGridView2.CurrentRow.Selected = False
                End If

            End If

        Catch ex As Exception
            MessageBox.Show("Error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Layout is resumed in Finally, so a failed query or a bad row does not leave the grid
            ' suspended.
            DataGridView2.ResumeLayout()
        End Try
    End Sub

    Private Sub DataGridView2_CellClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView2.CellClick
        ' A RowIndex of -1 means the header was clicked, and that click is ignored.
        If e.RowIndex >= 0 AndAlso DataGridView2.Rows(e.RowIndex).Cells.Count > 0 Then
            Dim selectedId As String = If(DataGridView2.Rows(e.RowIndex).Tag IsNot Nothing,
                                      DataGridView2.Rows(e.RowIndex).Tag.ToString(),
                                      "")

            ' When a row has an id it is loaded through loadClientDetailsById. Otherwise the name
            ' in cell 0 becomes both clientnameTxt and selectedClientName before datafetch runs.
            If Not String.IsNullOrEmpty(selectedId) Then
                loadClientDetailsById(selectedId)
            Else
                clientnameTxt.Text = DataGridView2.Rows(e.RowIndex).Cells(0).Value.ToString()
                selectedClientName = clientnameTxt.Text
                datafetch()
            End If


        End If
    End Sub

    Private Sub DataGridView2_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridView2.KeyDown
        If e.KeyCode = Keys.Enter AndAlso DataGridView2.CurrentRow IsNot Nothing AndAlso DataGridView2.CurrentRow.Cells.Count > 0 Then
            ' Marking the key as handled and suppressing it stops the grid's default Enter
            ' behaviour of moving to the next row, so the row being opened stays current.
            e.Handled = True
            e.SuppressKeyPress = True
            Dim selectedId As String = If(DataGridView2.CurrentRow.Tag IsNot Nothing,
                                      DataGridView2.CurrentRow.Tag.ToString(),
                                      "")

            If Not String.IsNullOrEmpty(selectedId) Then
                loadClientDetailsById(selectedId)
            Else
                clientnameTxt.Text = DataGridView2.CurrentRow.Cells(0).Value.ToString()
                selectedClientName = clientnameTxt.Text
                datafetch()
            End If

        End If
    End Sub

    Private Sub DataGridView2_SelectionChanged(sender As Object, e As EventArgs) Handles DataGridView2.SelectionChanged
        ' Ensure clicking doesn't wash out the red/green coloring on the selected row
        If DataGridView2.CurrentRow IsNot Nothing AndAlso DataGridView2.CurrentRow.Cells.Count > 1 Then
            ' Only cells that clientBalanceDetails coloured red or green get their selection
            ' colour replaced; any other colour keeps the default selection style.
            Dim colorVal As Color = DataGridView2.CurrentRow.Cells(1).Style.ForeColor
            If colorVal = Color.Red OrElse colorVal = Color.Green Then
                DataGridView2.CurrentRow.Cells(1).Style.SelectionForeColor = colorVal
            End If
        End If
    End Sub

    Private Sub PendingClientsRad_CheckedChanged(sender As Object, e As EventArgs) Handles PendingClientsRad.CheckedChanged
        ' Check isLoading flag to prevent premature event firing.
        If isLoading OrElse String.IsNullOrEmpty(CompanyId) Then Return
        ' Only the button that became checked triggers a reload, so the change on the button being
        ' unchecked does not load the list a second time.
        If PendingClientsRad.Checked Then
            clientBalanceDetails()
        End If
    End Sub

    Private Sub All_rad_btn_CheckedChanged(sender As Object, e As EventArgs) Handles All_rad_btn.CheckedChanged
        If isLoading OrElse String.IsNullOrEmpty(CompanyId) Then Return
        If All_rad_btn.Checked Then
            clientBalanceDetails()
        End If
    End Sub

    Private Sub CustomerRad_CheckedChanged(sender As Object, e As EventArgs) Handles CustomerRad.CheckedChanged
        ' These handlers do not test CompanyId because clientBalanceDetails makes that check
        ' itself.
        If isLoading OrElse Not CustomerRad.Checked Then Return
        SetLedgerMode("Sundry Debtors")
    End Sub

    Private Sub SupplierRad_CheckedChanged(sender As Object, e As EventArgs) Handles SupplierRad.CheckedChanged
        If isLoading OrElse Not SupplierRad.Checked Then Return
        SetLedgerMode("Sundry Creditors")
    End Sub

    ''' <summary>
    ''' Switching mode sets the title, clears every field, the statement grid and the totals, and
    ''' then reloads the list. No data from the previous mode survives the switch.
    ''' </summary>
    Private Sub SetLedgerMode(mode As String)
        ' Update both variables to keep them in sync
        ledgertype = mode
        ledger_type = mode

        ' Update the title label based on mode
        If mode = "Sundry Creditors" Then
            If language = "AR" Then
                Label7.Text = "كشف حساب المورد"
            Else
                Label7.Text = "Supplier Account Statement"
            End If
        Else
            If language = "AR" Then
                Label7.Text = "كشف حساب عميل"
            Else
                Label7.Text = "Customer Account Statement"
            End If
        End If

        ' Clear all input fields
        clientnameTxt.Text = ""
        ledgerIdtxt.Text = ""
        tax_no_txt.Text = ""
        cr_no_txt.Text = ""
        license_no_txt.Text = ""
        mobile_no_txt.Text = ""
        selectedClientName = ""


        ' Clear all grids
        DataGridView1.Rows.Clear()

        ' Reset labels
        openingBalTxt.Text = "0.00"
        debit_lbl.Text = "0.00"
        credit_lbl.Text = "0.00"
        bal_lbl.Text = "0.00"

        ' Reload client list with the new mode
        clientBalanceDetails()

    End Sub

    ''' <summary>
    ''' Resets the form to its starting state and reloads the list. The date range goes back to one
    ''' month before today through today, with both pickers checked.
    ''' </summary>
    Private Sub RefreshBtn_Click(sender As Object, e As EventArgs) Handles RefreshBtn.Click
        Try
            ' Clear all input fields
            selectedClientName = ""
            clientnameTxt.Text = ""
            ledgerIdtxt.Text = ""
            tax_no_txt.Text = ""
            cr_no_txt.Text = ""
            license_no_txt.Text = ""
            mobile_no_txt.Text = ""
            ' itemgrid is hidden only when it exists.
            If itemgrid IsNot Nothing Then itemgrid.Visible = False


            ' Reset date filters to default
            fromdate.Value = DateTime.Today.AddMonths(-1)
            todate.Value = DateTime.Today
            fromdate.Checked = True
            todate.Checked = True

            ' Clear all grids
            DataGridView1.Rows.Clear()

            ' Reset labels
            openingBalTxt.Text = "0.00"
            debit_lbl.Text = "0.00"
            credit_lbl.Text = "0.00"
            bal_lbl.Text = "0.00"

            ' Reload client list to show refreshed data
            clientBalanceDetails()

            ' Force UI refresh
            Me.Refresh()

        Catch ex As Exception
            MessageBox.Show("Error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Looks a ledger up by name inside the current mode's account group and within the
    ''' GetCompanyBranchFilter condition. The name may match the current language's column or either
    ''' name column. A blank name only clears the boxes, and this method does not call datafetch.
    ''' </summary>
    Private Sub loadClientDetails(ByVal clientName As String)
        Try
            If String.IsNullOrWhiteSpace(clientName) Then
                ledgerIdtxt.Text = ""
                tax_no_txt.Text = ""
                cr_no_txt.Text = ""
                license_no_txt.Text = ""
                mobile_no_txt.Text = ""
                Return
            End If

            Dim nameColumn = If(language = "AR", "ledger_name_ar", "ledger_name")
            ' Single quotes are doubled so a name containing an apostrophe stays inside the SQL
            ' string literal.
            Dim cleanName = clientName.Replace("'", "''")
            Dim ledgerMode As String = If(ledgertype = "Sundry Debtors", "Sundry Debtors", "Sundry Creditors")

            Dim query As String = "SELECT TOP 1 A.id, ISNULL(A.tax_no, '') AS tax_no, ISNULL(A.cr_no, '') AS cr_no, ISNULL(A.license_no, '') AS license_no, ISNULL(A.Mob_no, '') AS Mob_no " &
                              "FROM [account_ledger] A " &
                              "INNER JOIN [account_group] B ON A.parent_group = B.Id " &
                              "WHERE " & GetCompanyBranchFilter("A") & " AND B.[account_group_name] = '" & ledgerMode & "' " &
                              "AND (A.[" & nameColumn & "] = N'" & cleanName & "' OR A.[ledger_name] = N'" & cleanName & "' OR A.[ledger_name_ar] = N'" & cleanName & "')"

            Dim ob As New Class1()
            ob.gettable(query)

            ' When nothing matches, the detail boxes keep their previous values.
            If ob.dt IsNot Nothing AndAlso ob.dt.Rows.Count > 0 Then
                ledgerIdtxt.Text = ob.dt.Rows(0)("id").ToString()
                tax_no_txt.Text = ob.dt.Rows(0)("tax_no").ToString()
                cr_no_txt.Text = ob.dt.Rows(0)("cr_no").ToString()
                license_no_txt.Text = ob.dt.Rows(0)("license_no").ToString()
                mobile_no_txt.Text = ob.dt.Rows(0)("Mob_no").ToString()
            End If
        Catch ex As Exception
            ' Show the error to the user
            MessageBox.Show("Error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ledgerIdtxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ledgerIdtxt.KeyPress
        ' Character 13 is Enter. Marking it handled stops the text box from processing the key,
        ' and the trimmed id is then loaded.
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            If Not String.IsNullOrWhiteSpace(ledgerIdtxt.Text) Then
                loadClientDetailsById(ledgerIdtxt.Text.Trim())
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads one ledger by id, limited to the current mode's account group and the company/branch
    ''' filter. On a match it fills the boxes, sets selectedClientName and calls datafetch last.
    ''' With no match it clears the form and reports the id to the user in the current language.
    ''' </summary>
    Public Sub loadClientDetailsById(ByVal id As String)
        Try
            If String.IsNullOrWhiteSpace(id) Then
                Return
            End If

            ' The id is compared as a quoted string literal, so quotes inside it are doubled
            ' first.
            Dim cleanId = id.Replace("'", "''")
            Dim ledgerMode As String = If(ledgertype = "Sundry Debtors", "Sundry Debtors", "Sundry Creditors")

            Dim query As String = "SELECT TOP 1 A.id, ISNULL(A.[ledger_name], '') AS ledger_name, ISNULL(A.[ledger_name_ar], '') AS ledger_name_ar, " &
                              "ISNULL(A.tax_no, '') AS tax_no, ISNULL(A.cr_no, '') AS cr_no, ISNULL(A.license_no, '') AS license_no, ISNULL(A.Mob_no, '') AS Mob_no " &
                              "FROM [account_ledger] A " &
                              "INNER JOIN [account_group] B ON A.parent_group = B.Id " &
                              "WHERE " & GetCompanyBranchFilter("A") & " AND B.[account_group_name] = '" & ledgerMode & "' " &
                              "AND A.id = '" & cleanId & "'"

            Dim ob As New Class1()
            ob.gettable(query)

            If ob.dt IsNot Nothing AndAlso ob.dt.Rows.Count > 0 Then
                ledgerIdtxt.Text = ob.dt.Rows(0)("id").ToString()

                Dim ledgerNameEn = ob.dt.Rows(0)("ledger_name").ToString()
                Dim ledgerNameAr = ob.dt.Rows(0)("ledger_name_ar").ToString()

                ' The name falls back to the other language when the preferred one is empty. In
                ' Arabic mode with an empty Arabic name the English name is shown; in English mode
                ' with an empty English name the Arabic name is shown.
                Dim displayName = If(language = "AR", If(Not String.IsNullOrEmpty(ledgerNameAr), ledgerNameAr, ledgerNameEn), If(Not String.IsNullOrEmpty(ledgerNameEn), ledgerNameEn, ledgerNameAr))
                clientnameTxt.Text = displayName

                tax_no_txt.Text = ob.dt.Rows(0)("tax_no").ToString()
                cr_no_txt.Text = ob.dt.Rows(0)("cr_no").ToString()
                license_no_txt.Text = ob.dt.Rows(0)("license_no").ToString()
                mobile_no_txt.Text = ob.dt.Rows(0)("Mob_no").ToString()

                ' selectedClientName is set before datafetch is called, and datafetch is the last
                ' step on a successful lookup.
                selectedClientName = displayName
                datafetch()
            Else
                ' No record found with this ID in the current tab type
                clientnameTxt.Text = ""
                tax_no_txt.Text = ""
                cr_no_txt.Text = ""
                license_no_txt.Text = ""
                mobile_no_txt.Text = ""
                selectedClientName = ""


                ' Reset grids and labels
                DataGridView1.Rows.Clear()
                openingBalTxt.Text = "0.00"
                debit_lbl.Text = "0.00"
                credit_lbl.Text = "0.00"
                bal_lbl.Text = "0.00"
                If language = "AR" Then
                    MessageBox.Show("لم يتم العثور على أي حساب بهذا الرقم: " & id, "تنبيه", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show("No account found with ID: " & id, "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub previewbtn_Click(sender As Object, e As EventArgs) Handles previewbtn.Click
        Try
            ' Preview reruns datafetch for whatever is currently selected. Any failure is reported
            ' under a "Connection Error" caption.
            datafetch()
        Catch ex As Exception
            MessageBox.Show("Error: " & ex.Message, "Connection Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
