' Loads the customer or supplier account statement form and lets the user find a client by name,
' tax number, CR number, license number or mobile number. On load it pulls session values,
' prepares the grids and a default one-month date range, picks customer or supplier mode from
' ledger_type, and reads VAT and printer settings before loading any client passed in through
' clientId or ledgerIdtxt. Every search box feeds SearchClient, which queries active ledgers of
' the chosen account group and shows the matches in the floating itemgrid. Keyboard and mouse
' picks both go through SelectClientFromItemGrid, which fills the boxes and calls datafetch. The
' isLoading flag blocks searches while setup runs, and results are read from obj.dt right after
' each gettable call, so each result must be used before the next query runs.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports MessagingToolkit.QRCode.Codec
Imports MessagingToolkit.Barcode
Imports System.Drawing.Printing


Partial Public Class Client_account_ledger
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared query helper for every lookup in this form; code reads obj.dt immediately after each
    ''' gettable call.
    ''' </summary>
    Private ReadOnly obj As New Class1
    ''' <summary>
    ''' True from construction until the Finally block in Load; while it is true SearchClient
    ''' returns at once, so text set during setup never starts a query.
    ''' </summary>
    Dim isLoading As Boolean = True
    Dim selectedClientName As String = ""
    Dim openingBalanceAmount As Decimal = 0
    Dim oldBalanceAmount As Decimal = 0
    Dim old_debit_amt As Decimal = 0
    Dim old_credit_amt As Decimal = 0
    Dim old_balance_amt As Decimal = 0
    Dim TotalopeningBalance As Decimal = 0
    Dim total_debit_amt As Decimal = 0
    Dim total_credit_amt As Decimal = 0
    Dim edit_btn_lbl As String = "Edit"
    Dim print_btn_lbl As String = "Print"
    Friend printer_type_str As String = ""
    Dim vat_status_str As String = ""
    Friend reciept_ptr_str As String = ""
    Friend a4_ptr_str As String = ""
    Dim invoice_model_str As String = ""
    Dim vat_apply_type As String = ""
    ''' <summary>
    ''' Set by the caller before the form is shown: "Sundry Creditors" selects supplier mode, and
    ''' any other value, including empty, selects customer mode.
    ''' </summary>
    Public ledger_type As String = ""
    ''' <summary>
    ''' Optional client to open on load; FormClosing clears it so a reused instance does not reopen
    ''' the same client.
    ''' </summary>
    Public clientId As String = ""
    ''' <summary>
    ''' Internal mode used by the search query and headers; after Load it holds one of the two group
    ''' names.
    ''' </summary>
    Friend ledgertype As String = ""
    Friend UserId As String = ""
    Friend username As String = ""
    Friend language As String = ""
    Friend CompanyId As String = ""
    Friend BranchId As String = ""
    Private cryRpt As New ReportDocument
    Dim crtableLogoninfos As New TableLogOnInfos
    Dim crtableLogoninfo As New TableLogOnInfo
    Dim crConnectionInfo As New ConnectionInfo

    ReadOnly Property DataSharing() As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    ''' <summary>
    ''' Fills the session fields first if CompanyId is still empty, so callers can use it before
    ''' Load; the returned text is appended to WHERE clauses as a condition.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        If String.IsNullOrEmpty(CompanyId) Then InitializeSharedData()
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    ''' <summary>
    ''' Runs from the constructor and again on Load; CompanyId and BranchId are taken from the
    ''' session only when empty, so values a caller sets between construction and Load are kept.
    ''' </summary>
    Sub InitializeSharedData()
        UserId = Class_sharedData.UserId
        username = Class_sharedData.Username
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm
        If String.IsNullOrEmpty(CompanyId) Then CompanyId = Class_sharedData.company_id
        If String.IsNullOrEmpty(BranchId) Then BranchId = Class_sharedData.branch_id
    End Sub

    Public Sub New()
        InitializeComponent()
        InitializeSharedData()
    End Sub

    ''' <summary>
    ''' DoubleBuffered is a protected member of Control, so reflection with NonPublic is the only
    ''' way to set it from outside; any failure just leaves the grid unbuffered.
    ''' </summary>
    Private Sub SetDoubleBuffered(control As Control)
        Try
            Dim doubleBufferProperty = GetType(Control).GetProperty("DoubleBuffered", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            If doubleBufferProperty IsNot Nothing Then
                doubleBufferProperty.SetValue(control, True, Nothing)
            End If
        Catch
            ' Ignore if property not accessible
        End Try
    End Sub
    Private Sub Client_account_ledger_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The Finally clears isLoading even if a setup step throws, so a failed setup still leaves
        ' searching enabled; the exception itself still propagates.
        isLoading = True
        Try
            InitializeSharedData()
            SetDoubleBuffered(DataGridView1)
            SetDoubleBuffered(DataGridView2)
            SetDoubleBuffered(itemgrid)

            ClassFormControls.ApplyDateFormat(fromdate, "date")
            ClassFormControls.ApplyDateFormat(todate, "date")

            ' Schema and stored procedure checks run before any ledger query that may depend on
            ' them.
            ClassFinancialYearClosing.EnsureSchema()
            EnsureClientStoredProcedures()

            ' Default range is one month back to today, e.g. opening on 15 March gives 15 February
            ' to 15 March, with both pickers checked.
            fromdate.Value = DateTime.Today.AddMonths(-1)
            todate.Value = DateTime.Today
            fromdate.Checked = True
            todate.Checked = True

            If ledger_type = "Sundry Creditors" Then
                SupplierRad.Checked = True
                CustomerRad.Checked = False
                ledgertype = "Sundry Creditors"
                If language = "AR" Then
                    Label7.Text = "كشف حساب المورد"
                Else
                    Label7.Text = "Supplier Account Statement"
                End If
            Else
                CustomerRad.Checked = True
                SupplierRad.Checked = False
                ledgertype = "Sundry Debtors"
                If language = "AR" Then
                    Label7.Text = "كشف حساب عميل"
                Else
                    Label7.Text = "Customer Account Statement"
                End If
            End If

            settings()
            printer_settings()
            ' When no output is chosen, on-screen display is used so a print action always has a
            ' target.
            If ReceiptPrintCheckBox.Checked = False AndAlso A4Printcheck.Checked = False AndAlso printDisplaycheck.Checked = False Then
                printDisplaycheck.Checked = True
            End If

            DataGridView1.Rows.Clear()
            openingBalTxt.Text = "0.00"
            debit_lbl.Text = "0.00"
            credit_lbl.Text = "0.00"
            bal_lbl.Text = "0.00"
        Finally
            isLoading = False
        End Try
        ' Runs after isLoading is cleared and outside the Try, so its queries are not suppressed.
        clientBalanceDetails()

        ' A clientId from the caller wins over ledgerIdtxt; a blank value or "0" means no client,
        ' and nothing is loaded.
        Dim targetClientId As String = ""
        If Not String.IsNullOrWhiteSpace(clientId) Then
            targetClientId = clientId
        Else
            targetClientId = ledgerIdtxt.Text
        End If

        If Not String.IsNullOrWhiteSpace(targetClientId) AndAlso targetClientId.Trim() <> "0" Then
            loadClientDetailsById(targetClientId.Trim())
        End If
    End Sub

    Private Sub settings()
        ' Takes Vat_apply_type from the VAT entry named as the default tax in settings; if no row
        ' matches, the field keeps its previous value.
        obj.gettable("SELECT Vat_apply_type FROM [settings] A INNER JOIN vat_master B ON a.default_Tax_percentage = b.vat_name WHERE " & GetCompanyBranchFilter("a"))
        If obj.dt IsNot Nothing AndAlso obj.dt.Rows.Count > 0 Then
            vat_apply_type = obj.dt.Rows(0)(0).ToString()
        End If
    End Sub

    ''' <summary>
    ''' Resolves printers for this machine in up to three steps: company and branch scoped
    ''' printer_settings, then printer_settings for the machine alone, then Computer_settings. The
    ''' later steps run only while the receipt printer is still empty, and they fill type and A4
    ''' printer only where still blank. Any error is swallowed, keeping whatever was found so far.
    ''' </summary>
    Private Sub printer_settings()
        Try
            ' Single quotes are doubled because the name is placed inside a SQL string literal.
            Dim compName As String = SystemInformation.ComputerName.Replace("'", "''")
            obj.gettable("SELECT [receipt_printer1], [Printer_type], [aditional_Printer], [invoice_format1] FROM [printer_settings] WHERE system_name ='" & compName & "' AND " & GetCompanyBranchFilter(""))
            If obj.dt IsNot Nothing AndAlso obj.dt.Rows.Count > 0 Then
                reciept_ptr_str = obj.dt.Rows(0)("receipt_printer1").ToString().Trim()
                printer_type_str = obj.dt.Rows(0)("Printer_type").ToString().Trim()
                a4_ptr_str = obj.dt.Rows(0)("aditional_Printer").ToString().Trim()
            End If
            If String.IsNullOrEmpty(reciept_ptr_str) Then
                ' This fallback overwrites the receipt printer but keeps a type or A4 printer
                ' already found in the scoped row.
                obj.gettable("SELECT [receipt_printer1], [Printer_type], [aditional_Printer] FROM [printer_settings] WHERE system_name ='" & compName & "'")
                If obj.dt IsNot Nothing AndAlso obj.dt.Rows.Count > 0 Then
                    reciept_ptr_str = obj.dt.Rows(0)("receipt_printer1").ToString().Trim()
                    If String.IsNullOrEmpty(printer_type_str) Then printer_type_str = obj.dt.Rows(0)("Printer_type").ToString().Trim()
                    If String.IsNullOrEmpty(a4_ptr_str) Then a4_ptr_str = obj.dt.Rows(0)("aditional_Printer").ToString().Trim()
                End If
            End If
            If String.IsNullOrEmpty(reciept_ptr_str) Then
                obj.gettable("SELECT reciept_printer, Printer_type, invoice_model FROM [Computer_settings] WHERE system_name ='" & compName & "'")
                If obj.dt IsNot Nothing AndAlso obj.dt.Rows.Count > 0 Then
                    reciept_ptr_str = obj.dt.Rows(0)("reciept_printer").ToString().Trim()
                    If String.IsNullOrEmpty(printer_type_str) Then printer_type_str = obj.dt.Rows(0)("Printer_type").ToString().Trim()
                End If
            End If
            ' Example: Printer_type "A4", receipt printer "P1" and no additional printer gives
            ' a4_ptr_str = "P1"; other types leave it empty.
            If String.IsNullOrEmpty(a4_ptr_str) AndAlso printer_type_str = "A4" Then a4_ptr_str = reciept_ptr_str
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Reads the text of three stored procedures with OBJECT_DEFINITION and rebuilds each one that
    ''' is missing (NULL definition) or lacks its marker text. Once rebuilt the markers are present,
    ''' so later loads skip the rebuild. Errors are ignored, so the form still opens.
    ''' </summary>
    Private Sub EnsureClientStoredProcedures()
        Try
            Dim updateProcedures As New UpdateClass9StoreProceedures()

            ' Check if sp_Client_account_ledger needs update
            Dim clientLedgerCheck As DataTable = obj.gettable("SELECT OBJECT_DEFINITION(OBJECT_ID(N'[dbo].[sp_Client_account_ledger]')) AS def")
            ' The ledger procedure needs both markers; missing either one triggers the rebuild.
            If clientLedgerCheck Is Nothing OrElse clientLedgerCheck.Rows.Count = 0 OrElse IsDBNull(clientLedgerCheck.Rows(0)("def")) OrElse clientLedgerCheck.Rows(0)("def").ToString().IndexOf("@financialYear", StringComparison.OrdinalIgnoreCase) < 0 OrElse clientLedgerCheck.Rows(0)("def").ToString().IndexOf("@old_debit <> 0", StringComparison.OrdinalIgnoreCase) < 0 Then
                updateProcedures.sp_Client_account_ledger()
            End If

            ' Check if sp_GetClientBalancesList needs update
            Dim clientBalancesCheck As DataTable = obj.gettable("SELECT OBJECT_DEFINITION(OBJECT_ID(N'[dbo].[sp_GetClientBalancesList]')) AS def")
            If clientBalancesCheck Is Nothing OrElse clientBalancesCheck.Rows.Count = 0 OrElse IsDBNull(clientBalancesCheck.Rows(0)("def")) OrElse clientBalancesCheck.Rows(0)("def").ToString().IndexOf("@financialYear", StringComparison.OrdinalIgnoreCase) < 0 Then
                updateProcedures.sp_GetClientBalancesList()
            End If

            ' Check if sp_client_due_list needs update
            Dim clientDueListCheck As DataTable = obj.gettable("SELECT OBJECT_DEFINITION(OBJECT_ID(N'[dbo].[sp_client_due_list]')) AS def")
            If clientDueListCheck Is Nothing OrElse clientDueListCheck.Rows.Count = 0 OrElse IsDBNull(clientDueListCheck.Rows(0)("def")) OrElse clientDueListCheck.Rows(0)("def").ToString().IndexOf("@financialYear", StringComparison.OrdinalIgnoreCase) < 0 Then
                updateProcedures.sp_client_due_list()
            End If
        Catch
            ' Silently ignore errors during stored procedure updates
        End Try
    End Sub

    Private Sub Client_account_ledger_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        clientId = ""
    End Sub

    Private Sub clientnameTxt_KeyDown(sender As Object, e As KeyEventArgs) Handles clientnameTxt.KeyDown
        HandleSearchBoxKeyDown(clientnameTxt, e)
    End Sub

    Private Sub clientnameTxt_KeyUp(sender As Object, e As KeyEventArgs) Handles clientnameTxt.KeyUp
        ' Navigation keys are handled in KeyDown; skipping them here keeps a search from
        ' refreshing the result grid while the user moves into it or picks a row.
        If (e.KeyCode = Keys.Down OrElse e.KeyCode = Keys.Up OrElse e.KeyCode = Keys.Enter) OrElse e.KeyCode = Keys.Escape Then
            Return
        End If

        SearchClient(clientnameTxt, "name")
    End Sub

    ''' <summary>
    ''' Only a focused box searches, so text filled in code, as when a client is selected, does not
    ''' start searches from the other boxes.
    ''' </summary>
    Private Sub clientnameTxt_TextChanged(sender As Object, e As EventArgs) Handles clientnameTxt.TextChanged
        If clientnameTxt.Focused Then
            SearchClient(clientnameTxt, "name")
        End If
    End Sub

    Private Sub tax_no_txt_TextChanged(sender As Object, e As EventArgs) Handles tax_no_txt.TextChanged
        If tax_no_txt.Focused Then
            SearchClient(tax_no_txt, "tax_no")
        End If
    End Sub

    Private Sub cr_no_txt_TextChanged(sender As Object, e As EventArgs) Handles cr_no_txt.TextChanged
        If cr_no_txt.Focused Then
            SearchClient(cr_no_txt, "cr_no")
        End If
    End Sub

    Private Sub license_no_txt_TextChanged(sender As Object, e As EventArgs) Handles license_no_txt.TextChanged
        If license_no_txt.Focused Then
            SearchClient(license_no_txt, "license_no")
        End If
    End Sub

    Private Sub mobile_no_txt_TextChanged(sender As Object, e As EventArgs) Handles mobile_no_txt.TextChanged
        If mobile_no_txt.Focused Then
            SearchClient(mobile_no_txt, "mobile_no")
        End If
    End Sub

    Private Sub tax_no_txt_KeyDown(sender As Object, e As KeyEventArgs) Handles tax_no_txt.KeyDown
        HandleSearchBoxKeyDown(tax_no_txt, e)
    End Sub

    Private Sub cr_no_txt_KeyDown(sender As Object, e As KeyEventArgs) Handles cr_no_txt.KeyDown
        HandleSearchBoxKeyDown(cr_no_txt, e)
    End Sub

    Private Sub license_no_txt_KeyDown(sender As Object, e As KeyEventArgs) Handles license_no_txt.KeyDown
        HandleSearchBoxKeyDown(license_no_txt, e)
    End Sub

    Private Sub mobile_no_txt_KeyDown(sender As Object, e As KeyEventArgs) Handles mobile_no_txt.KeyDown
        HandleSearchBoxKeyDown(mobile_no_txt, e)
    End Sub

    ''' <summary>
    ''' Down moves into the results only when rows exist; Escape hides them; Enter picks the current
    ''' row, and SuppressKeyPress stops the key from reaching the text box.
    ''' </summary>
    Private Sub HandleSearchBoxKeyDown(targetBox As Guna.UI2.WinForms.Guna2TextBox, e As KeyEventArgs)
        If e.KeyCode = Keys.Down AndAlso itemgrid.Visible AndAlso itemgrid.RowCount > 0 Then
            itemgrid.Focus()
            e.Handled = True
        ElseIf e.KeyCode = Keys.Escape Then
            itemgrid.Visible = False
            e.Handled = True
        ElseIf e.KeyCode = Keys.Enter Then
            If itemgrid.Visible AndAlso itemgrid.CurrentRow IsNot Nothing Then
                SelectClientFromItemGrid(itemgrid.CurrentRow)
                e.SuppressKeyPress = True
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub searchClientByName()
        SearchClient(clientnameTxt, "name")
    End Sub

    ''' <summary>
    ''' fieldName picks the column to match; unknown names, including "name", fall to the default
    ''' branch, which matches name, id, mobile, tax and CR number but not license. Example: "50" in
    ''' the name box matches id 150 or any mobile containing 50.
    ''' </summary>
    Private Sub SearchClient(targetBox As Guna.UI2.WinForms.Guna2TextBox, fieldName As String)
        If isLoading OrElse targetBox Is Nothing Then Return

        ' Trimmed, with quotes doubled to stay inside the N'...' literal; blank input hides and
        ' clears the results.
        Dim searchText As String = targetBox.Text.Trim().Replace("'", "''")
        If String.IsNullOrWhiteSpace(searchText) Then
            itemgrid.Visible = False
            itemgrid.DataSource = Nothing
            Return
        End If

        ' Arabic mode searches and sorts on ledger_name_ar, and the SELECT falls back to
        ' ledger_name where the Arabic name is NULL.
        Dim langCol As String = If(language = "AR", "ledger_name_ar", "ledger_name")
        ' Any mode other than Sundry Debtors searches creditors.
        Dim groupName As String = If(ledgertype = "Sundry Debtors", "Sundry Debtors", "Sundry Creditors")

        Dim whereClause As String = ""
        ' Lower-casing makes field names case-insensitive; "mob_no" is accepted as an alias.
        Select Case fieldName.ToLower()
            Case "tax_no"
                whereClause = " AND ISNULL(A.tax_no, '') LIKE N'%" & searchText & "%' "
            Case "cr_no"
                whereClause = " AND ISNULL(A.cr_no, '') LIKE N'%" & searchText & "%' "
            Case "license_no"
                whereClause = " AND ISNULL(A.license_no, '') LIKE N'%" & searchText & "%' "
            Case "mobile_no", "mob_no"
                whereClause = " AND ISNULL(A.Mob_no, '') LIKE N'%" & searchText & "%' "
            Case Else
                whereClause = " AND (A.[" & langCol & "] LIKE N'%" & searchText & "%' OR CAST(A.id AS VARCHAR(20)) LIKE N'%" & searchText & "%' OR ISNULL(A.Mob_no, '') LIKE N'%" & searchText & "%' OR ISNULL(A.tax_no, '') LIKE N'%" & searchText & "%' OR ISNULL(A.cr_no, '') LIKE N'%" & searchText & "%') "
        End Select

        ' TOP 100 caps the results; only ledgers with status '1' whose parent group has the chosen
        ' name match. Column order is fixed: headers and SelectClientFromItemGrid read cells 0 to
        ' 5 by position, so reordering breaks both.
        Dim sql As String = "
            SELECT TOP 100 
                A.id, 
                ISNULL(A.[" & langCol & "], A.ledger_name) AS client_name,
                ISNULL(A.tax_no, '') AS tax_no,
                ISNULL(A.cr_no, '') AS cr_no,
                ISNULL(A.license_no, '') AS license_no,
                ISNULL(A.Mob_no, '') AS Mob_no
            FROM [account_ledger] A 
            INNER JOIN [account_group] B ON A.parent_group = B.Id 
            WHERE " & GetCompanyBranchFilter("A") & " 
              AND A.status = '1' AND B.[account_group_name] = '" & groupName & "' " & whereClause & "
            ORDER BY A.[" & langCol & "] ASC"

        obj.gettable(sql)

        If obj.dt IsNot Nothing AndAlso obj.dt.Rows.Count > 0 AndAlso obj.dt.Columns.Count > 0 Then
            ' Location is computed in form client coordinates, so the grid must be a direct child
            ' of the form to line up under the text box.
            If Not Me.Controls.Contains(itemgrid) Then Me.Controls.Add(itemgrid)

            ' Height fits at most six rows plus header; e.g. 10 matches give 35 + 6*35 + 2 = 247,
            ' and 3 matches give 142, with scrolling beyond six.
            Dim rowH As Integer = 35
            Dim headH As Integer = 35
            Dim visRows As Integer = Math.Min(obj.dt.Rows.Count, 6)
            Dim totH As Integer = headH + (visRows * rowH) + 2
            ' Always placed 2 px below the name box, whichever box searched, converted from screen
            ' to form coordinates.
            Dim namePt As Point = clientnameTxt.PointToScreen(New Point(0, clientnameTxt.Height + 2))
            Dim locPt As Point = Me.PointToClient(namePt)
            ' Width is capped at 720 and kept 10 px from each edge; e.g. a 600 px form gives 580,
            ' and a start X of 200 overflows, so X becomes max(10, 600-580-10) = 10.
            Dim wid As Integer = Math.Min(Me.ClientSize.Width - 20, 720)
            If locPt.X + wid > Me.ClientSize.Width Then locPt.X = Math.Max(10, Me.ClientSize.Width - wid - 10)
            If locPt.X < 10 Then locPt.X = 10

            With itemgrid
                .DataSource = obj.dt
                .BackgroundColor = Color.White
                .Location = locPt
                .Size = New Size(wid, totH)
                .Visible = True
                .BringToFront()
                .ReadOnly = True
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .MultiSelect = False
                .RowTemplate.Height = 35

                If language = "AR" Then
                    .Columns(0).HeaderText = "رقم الحساب"
                    .Columns(1).HeaderText = If(ledgertype = "Sundry Creditors", "اسم المورد", "اسم العميل")
                    .Columns(2).HeaderText = "الرقم الضريبي"
                    .Columns(3).HeaderText = "السجل التجاري"
                    .Columns(4).HeaderText = "رقم الترخيص"
                    .Columns(5).HeaderText = "رقم الهاتف"
                Else
                    .Columns(0).HeaderText = "ID"
                    .Columns(1).HeaderText = If(ledgertype = "Sundry Creditors", "Supplier Name", "Client Name")
                    .Columns(2).HeaderText = "VAT No"
                    .Columns(3).HeaderText = "CR No"
                    .Columns(4).HeaderText = "License No"
                    .Columns(5).HeaderText = "Mobile"
                End If

                ' Only the name column stretches; the others keep fixed widths.
                .Columns(0).Width = 70
                .Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                .Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                .Columns(1).MinimumWidth = 150
                .Columns(2).Width = 110
                .Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                .Columns(3).Width = 100
                .Columns(3).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                .Columns(4).Width = 95
                .Columns(4).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                .Columns(5).Width = 105
                .Columns(5).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            End With
        Else
            itemgrid.Visible = False
            itemgrid.DataSource = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Copies the row into all five boxes, hides the results, then loads the statement through
    ''' datafetch; any error is shown in a message box.
    ''' </summary>
    Private Sub SelectClientFromItemGrid(row As DataGridViewRow)
        If row Is Nothing Then Return

        Try
            ledgerIdtxt.Text = row.Cells(0).Value.ToString()
            clientnameTxt.Text = row.Cells(1).Value.ToString()
            tax_no_txt.Text = row.Cells(2).Value.ToString()
            cr_no_txt.Text = row.Cells(3).Value.ToString()
            license_no_txt.Text = row.Cells(4).Value.ToString()
            mobile_no_txt.Text = row.Cells(5).Value.ToString()
            ' Keeps the picked name apart from the box, which the user may edit later.
            selectedClientName = clientnameTxt.Text

            itemgrid.Visible = False
            datafetch()
        Catch ex As Exception
            MessageBox.Show("Error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Escape returns focus to the name box so typing can continue.
    ''' </summary>
    Private Sub itemgrid_KeyDown(sender As Object, e As KeyEventArgs) Handles itemgrid.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If itemgrid.CurrentRow IsNot Nothing Then
                    SelectClientFromItemGrid(itemgrid.CurrentRow)
                    e.SuppressKeyPress = True
                    e.Handled = True
                End If
            ElseIf e.KeyCode = Keys.Escape Then
                itemgrid.Visible = False
                clientnameTxt.Focus()
                e.SuppressKeyPress = True
                e.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' A single click selects at once; RowIndex -1 is a header click and is ignored.
    ''' </summary>
    Private Sub itemgrid_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles itemgrid.CellClick
        If e.RowIndex >= 0 AndAlso e.RowIndex < itemgrid.RowCount Then
            SelectClientFromItemGrid(itemgrid.Rows(e.RowIndex))
        End If
    End Sub

    ''' <summary>
    ''' Uses the same bounds check and selection path as a single click.
    ''' </summary>
    Private Sub itemgrid_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles itemgrid.CellDoubleClick
        If e.RowIndex >= 0 AndAlso e.RowIndex < itemgrid.RowCount Then
            SelectClientFromItemGrid(itemgrid.Rows(e.RowIndex))
        End If
    End Sub
End Class
