' Shows a trading and profit and loss account as a two-sided grid, with debit columns beside
' credit columns, and can open the same report in Crystal Reports. On load the form reads session
' values, sets a default date range, styles the controls and builds ten fixed columns. It then
' calls LoadTradingAndPandLData, which checks the dates and runs the stored procedure through
' GetTradingAndPandLData. PopulateGrid then splits the result by section_id into a trading block
' (1) and a profit and loss block (2), each with a banner, data rows and a total row. The shared
' command object obj and the FinancialYearId field link the form to the data layer.
Imports CrystalDecisions.CrystalReports.Engine

Public Class Trading_and_Profit_and_Loss_Account_rpt
    ''' <summary>
    ''' Shared command and result holder for the data layer. Each query clears obj.cmd's parameters
    ''' before adding its own, and reads its result back from obj.dt after gettablestore.
    ''' </summary>
    Private obj As New Class1()

    ' Session variables
    Private UserId As String
    Private username As String
    Private language As String = "EN"
    Private MainFormShared As Form

    ' Company, branch and financial year
    Private CompanyId As String
    Private BranchId As String
    Private FinancialYearId As Integer = 0
    Private FyStartDate As Date = Nothing
    Private FyEndDate As Date = Nothing
    Private FyIsClosed As Boolean = False
    ''' <summary>
    ''' ApplyThemes appends this to the window and header titles only when it is non-empty.
    ''' </summary>
    Private FyLabel As String = ""

    ' Data sharing helpers
    Public ReadOnly Property DataSharing As String
        Get
            ' Passes straight through to Class_db_selection.DataSharing, so it always reflects the
            ' current value there.
            Return Class_db_selection.DataSharing
        End Get
    End Property

    ''' <summary>
    ''' Delegates to Class_db_selection and passes the optional table alias unchanged.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    ' ==================== FORM LOAD ====================
    Private Sub Trading_and_Profit_and_Loss_Account_rpt_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Any exception in the steps below shows one warning and skips the steps after the failing
        ' one. For example, a failure in ApplyThemes's callers would leave the grid without
        ' columns or data.
        Try
            ' ---- Session data ----
            UserId = Class_sharedData.UserId.ToString()
            username = Class_sharedData.Username

            ' Use the application language from sharedData
            language = If(String.IsNullOrEmpty(Class_sharedData.Language), "EN", Class_sharedData.Language.ToUpper())
            MainFormShared = Class_sharedData.MainForm

            ' Stored as text and parsed later with Val. Non-numeric text becomes 0, which
            ' LoadTradingAndPandLData replaces with 1.
            CompanyId = Class_sharedData.company_id.ToString()
            BranchId = Class_sharedData.branch_id.ToString()

            ' DataGridView DoubleBuffered
            Try
                ' DoubleBuffered is a protected property of Control, so it can only be reached by
                ' reflection with the NonPublic flag. Turning it on for the grid cuts flicker
                ' while the custom separator line is repainted.
                Dim dgvType = GetType(Windows.Forms.Control)
                Dim pi = dgvType.GetProperty("DoubleBuffered", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic)
                If pi IsNot Nothing Then
                    ' A failure here is ignored on purpose, so the grid still works without double
                    ' buffering.
                    pi.SetValue(records_Gridview, True, Nothing)
                End If
            Catch
            End Try

            ' ---- Date fields ----
            ClassFormControls.ApplyDateFormat(fromdate, "date")
            ' Both pickers get the shared date display format. reportshow later sends their Text
            ' to the report, so this format also decides how the dates print there.
            ClassFormControls.ApplyDateFormat(todate, "date")

            ' ---- Read financial year from sharedData ----
            ClassFinancialYearClosing.EnsureSchema()
            ' Val turns non-numeric text into 0, and the data layer then sends @financialYear as
            ' NULL.
            FinancialYearId = CInt(Val(Class_sharedData.financialYear))

            ' Remove date restrictions and set default date range
            fromdate.MinDate = DateTimePicker.MinimumDateTime
            fromdate.MaxDate = DateTimePicker.MaximumDateTime
            todate.MinDate = DateTimePicker.MinimumDateTime
            todate.MaxDate = DateTimePicker.MaximumDateTime

            ' Default date range: start of year to today
            Dim today = Date.Today
            ' The default range runs from 1 January of the current calendar year, not from a
            ' financial year start, to today.
            fromdate.Value = New Date(today.Year, 1, 1)
            todate.Value = today

            ' ---- Apply theme and bilingual setup ----
            ApplyThemes()

            ' Setup grid view
            SetupGridView()

            ' ---- Key preview for shortcuts ----
            Me.KeyPreview = True

            ' ---- Load the report data ----
            LoadTradingAndPandLData()

        Catch ex As Exception
            MessageBox.Show("Error initializing Trading & Profit and Loss form: " & ex.Message, "Initialization Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ' ==================== SHORTCUTS ====================
    Private Sub Trading_and_Profit_and_Loss_Account_rpt_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        ' Escape closes the form. F5 reloads the data. Enter also reloads, but only when the grid
        ' does not have focus, so Enter keeps its normal behaviour inside the grid.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        ElseIf e.KeyCode = Keys.F5 OrElse (e.KeyCode = Keys.Enter AndAlso Not records_Gridview.Focused) Then
            LoadTradingAndPandLData()
        ElseIf e.Control AndAlso e.KeyCode = Keys.P Then
            ' Ctrl+P opens the printable report directly. reportshow checks the date range itself,
            ' so this path needs no separate check.
            reportshow()
        End If
    End Sub

    ' ==================== BUTTON CLICK EVENTS ====================
    Private Sub exitBtn_Click(sender As Object, e As EventArgs) Handles exitBtn.Click
        Me.Close()
    End Sub

    Private Sub Peview_btn_Click(sender As Object, e As EventArgs) Handles Peview_btn.Click
        LoadTradingAndPandLData()
    End Sub

    Private Sub PrintBtn_Click(sender As Object, e As EventArgs) Handles PrintBtn.Click
        ' The same From/To check is repeated here and in reportshow. The message appears in Arabic
        ' or English depending on the session language.
        If fromdate.Value.Date > todate.Value.Date Then
            Dim msg = If(language = "AR", "تاريخ البداية لا يمكن أن يكون بعد تاريخ النهاية!", "From Date cannot be later than To Date!")
            MessageBox.Show(msg, "Validation", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            fromdate.Focus()
            Return
        End If
        reportshow()
    End Sub

    ' ==================== APPLY THEME AND BILINGUAL SUPPORT ====================
    Private Sub ApplyThemes()
        Try
            ' Apply theme to buttons
            ClassThemeManager.StyleReportFormGunaButtons(Peview_btn, "display")
            ClassThemeManager.StyleGunaButton(PrintBtn, "print")
            ClassThemeManager.StyleReportFormGunaButtons(exitBtn, "exit")

            ' Apply theme to form
            ClassThemeManager.StyleReportForm(Me, Filter_header)

            ' Build FY label
            Dim fyLabelTxt = If(Not String.IsNullOrEmpty(FyLabel), $" (FY: {FyLabel})", "")
            Dim fyLabelTxtAr = If(Not String.IsNullOrEmpty(FyLabel), $" (السنة المالية: {FyLabel})", "")

            ' Every visible caption is switched in one place, so a newly added control needs a
            ' line in both branches.
            If language = "AR" Then
                Me.Text = "تقرير حساب المتاجرة والأرباح والخسائر" & fyLabelTxtAr
                Filter_header.Text = "تقرير حساب المتاجرة والأرباح والخسائر" & fyLabelTxtAr

                FromdateLabel.Text = "من تاريخ"
                todateLabel.Text = "إلى تاريخ"

                Peview_btn.Text = "عرض"
                PrintBtn.Text = "طباعة"
                exitBtn.Text = "خروج"
            Else
                Me.Text = "Trading & Profit and Loss Account Report" & fyLabelTxt
                Filter_header.Text = "Trading, Profit & Loss Account Report" & fyLabelTxt

                FromdateLabel.Text = "From Date"
                todateLabel.Text = "To Date"

                Peview_btn.Text = "Preview"
                PrintBtn.Text = "Print"
                exitBtn.Text = "Exit"
            End If

        Catch ex As Exception
        End Try
    End Sub

    ' ==================== GRID SETUP ====================
    Private Sub SetupGridView()
        Try
            ' Clearing the columns first means a second call rebuilds the layout instead of adding
            ' a duplicate set.
            records_Gridview.Columns.Clear()
            ' Columns are defined by hand, so rows are added by position through Rows.Add and not
            ' through a data source.
            records_Gridview.AutoGenerateColumns = False
            records_Gridview.AllowUserToAddRows = False
            records_Gridview.AllowUserToDeleteRows = False
            records_Gridview.ReadOnly = True
            records_Gridview.MultiSelect = False
            records_Gridview.RowHeadersVisible = False
            records_Gridview.EnableHeadersVisualStyles = False
            records_Gridview.ColumnHeadersHeight = 38
            records_Gridview.RowTemplate.Height = 28
            ' In Fill mode the visible columns share the width by FillWeight. The weights total
            ' 670 (195+65+75 per side), and hidden columns take no share. At 1340 pixels each
            ' particulars column gets about 390, each subtotal 130 and each amount 150, with
            ' MinimumWidth as a floor.
            records_Gridview.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            records_Gridview.CellBorderStyle = DataGridViewCellBorderStyle.SingleHorizontal
            records_Gridview.GridColor = Color.FromArgb(226, 232, 240)
            records_Gridview.BackgroundColor = Color.White
            records_Gridview.SelectionMode = DataGridViewSelectionMode.FullRowSelect

            ' Base default cell style
            records_Gridview.DefaultCellStyle.Font = New Font("Segoe UI", 9, FontStyle.Regular)
            records_Gridview.DefaultCellStyle.SelectionBackColor = Color.FromArgb(224, 242, 254)
            records_Gridview.DefaultCellStyle.SelectionForeColor = Color.FromArgb(15, 23, 42)

            Dim isAr As Boolean = (language = "AR")
            ' In Arabic the whole grid is mirrored, so the debit block appears on the right and
            ' the credit block on the left. The separator painting in CellPainting relies on this.
            records_Gridview.RightToLeft = If(isAr, RightToLeft.Yes, RightToLeft.No)

            ' Bilingual column header labels
            Dim drLabel As String = If(isAr, "البيان (مدين) ", "Particulars (Dr)")
            Dim crLabel As String = If(isAr, "البيان (دائن) ", "Particulars (Cr)")
            Dim innerLabel As String = If(isAr, "جزئي", "Subtotal")
            Dim outerLabel As String = If(isAr, "كلي", "Amount")

            ' Dr side header colors
            Dim drHeaderBg As Color = Color.FromArgb(254, 242, 242)
            Dim drHeaderFg As Color = Color.FromArgb(153, 27, 27)

            ' Cr side header colors
            Dim crHeaderBg As Color = Color.FromArgb(240, 253, 244)
            Dim crHeaderFg As Color = Color.FromArgb(22, 101, 52)

            ' Dr particulars column
            Dim col_dr_part As New DataGridViewTextBoxColumn()
            col_dr_part.Name = "col_dr_particulars"
            col_dr_part.HeaderText = drLabel
            col_dr_part.FillWeight = 195
            col_dr_part.MinimumWidth = 160
            col_dr_part.HeaderCell.Style.BackColor = drHeaderBg
            col_dr_part.HeaderCell.Style.ForeColor = drHeaderFg
            col_dr_part.HeaderCell.Style.Font = New Font("Segoe UI", 9.5, FontStyle.Bold)
            col_dr_part.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            col_dr_part.HeaderCell.Style.Padding = New Padding(8, 0, 8, 0)
            col_dr_part.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            col_dr_part.DefaultCellStyle.Padding = New Padding(8, 0, 8, 0)
            ' The particulars columns keep left alignment with 8-pixel side padding. The four
            ' amount columns below are centred.
            records_Gridview.Columns.Add(col_dr_part)

            ' Dr Inner column
            Dim col_dr_inner As New DataGridViewTextBoxColumn()
            col_dr_inner.Name = "col_dr_inner"
            col_dr_inner.HeaderText = innerLabel
            col_dr_inner.FillWeight = 65
            col_dr_inner.MinimumWidth = 60
            col_dr_inner.HeaderCell.Style.BackColor = drHeaderBg
            col_dr_inner.HeaderCell.Style.ForeColor = drHeaderFg
            col_dr_inner.HeaderCell.Style.Font = New Font("Segoe UI", 9, FontStyle.Bold)
            col_dr_inner.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            col_dr_inner.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            records_Gridview.Columns.Add(col_dr_inner)

            ' Dr Outer column
            Dim col_dr_outer As New DataGridViewTextBoxColumn()
            col_dr_outer.Name = "col_dr_outer"
            col_dr_outer.HeaderText = outerLabel
            col_dr_outer.FillWeight = 75
            col_dr_outer.MinimumWidth = 70
            col_dr_outer.HeaderCell.Style.BackColor = drHeaderBg
            col_dr_outer.HeaderCell.Style.ForeColor = drHeaderFg
            col_dr_outer.HeaderCell.Style.Font = New Font("Segoe UI", 9, FontStyle.Bold)
            col_dr_outer.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            col_dr_outer.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            records_Gridview.Columns.Add(col_dr_outer)

            ' Cr Particulars column
            Dim col_cr_part As New DataGridViewTextBoxColumn()
            col_cr_part.Name = "col_cr_particulars"
            col_cr_part.HeaderText = crLabel
            col_cr_part.FillWeight = 195
            col_cr_part.MinimumWidth = 160
            col_cr_part.HeaderCell.Style.BackColor = crHeaderBg
            col_cr_part.HeaderCell.Style.ForeColor = crHeaderFg
            col_cr_part.HeaderCell.Style.Font = New Font("Segoe UI", 9.5, FontStyle.Bold)
            col_cr_part.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            col_cr_part.HeaderCell.Style.Padding = New Padding(8, 0, 8, 0)
            col_cr_part.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            col_cr_part.DefaultCellStyle.Padding = New Padding(8, 0, 8, 0)
            records_Gridview.Columns.Add(col_cr_part)

            ' Cr Inner column
            Dim col_cr_inner As New DataGridViewTextBoxColumn()
            col_cr_inner.Name = "col_cr_inner"
            col_cr_inner.HeaderText = innerLabel
            col_cr_inner.FillWeight = 65
            col_cr_inner.MinimumWidth = 60
            col_cr_inner.HeaderCell.Style.BackColor = crHeaderBg
            col_cr_inner.HeaderCell.Style.ForeColor = crHeaderFg
            col_cr_inner.HeaderCell.Style.Font = New Font("Segoe UI", 9, FontStyle.Bold)
            col_cr_inner.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            col_cr_inner.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            records_Gridview.Columns.Add(col_cr_inner)

            ' Cr Outer column
            Dim col_cr_outer As New DataGridViewTextBoxColumn()
            col_cr_outer.Name = "col_cr_outer"
            col_cr_outer.HeaderText = outerLabel
            col_cr_outer.FillWeight = 75
            col_cr_outer.MinimumWidth = 70
            col_cr_outer.HeaderCell.Style.BackColor = crHeaderBg
            col_cr_outer.HeaderCell.Style.ForeColor = crHeaderFg
            col_cr_outer.HeaderCell.Style.Font = New Font("Segoe UI", 9, FontStyle.Bold)
            col_cr_outer.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            col_cr_outer.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            records_Gridview.Columns.Add(col_cr_outer)

            ' Hidden columns
            Dim col_section_id As New DataGridViewTextBoxColumn()
            col_section_id.Name = "col_section_id"
            col_section_id.Visible = False
            records_Gridview.Columns.Add(col_section_id)

            Dim col_row_type As New DataGridViewTextBoxColumn()
            col_row_type.Name = "col_row_type"
            col_row_type.Visible = False
            records_Gridview.Columns.Add(col_row_type)

            ' Hidden ledger name columns for dynamic particulars
            Dim col_dr_ledger As New DataGridViewTextBoxColumn()
            col_dr_ledger.Name = "col_dr_ledger"
            col_dr_ledger.Visible = False
            records_Gridview.Columns.Add(col_dr_ledger)

            Dim col_cr_ledger As New DataGridViewTextBoxColumn()
            col_cr_ledger.Name = "col_cr_ledger"
            col_cr_ledger.Visible = False
            records_Gridview.Columns.Add(col_cr_ledger)

        Catch ex As Exception
        End Try
    End Sub

    ' ==================== MIDDLE SEPARATOR LINE ====================
    Private Sub records_Gridview_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles records_Gridview.CellPainting
        Try
            ' Only cells of the Dr amount column are custom-painted, header included (row index
            ' -1). The Contains check keeps this handler harmless if it fires before SetupGridView
            ' has built the columns.
            If records_Gridview.Columns.Contains("col_dr_outer") AndAlso
               e.ColumnIndex = records_Gridview.Columns("col_dr_outer").Index AndAlso
               e.RowIndex >= -1 Then

                ' The cell is painted in full first, so the line drawn below sits on top of the
                ' normal content.
                e.Paint(e.ClipBounds, DataGridViewPaintParts.All)

                ' The Using block disposes the pen after each cell paint, since this handler runs
                ' for every visible cell of the column.
                Using borderPen As New Pen(Color.FromArgb(148, 163, 184), 2)
                    Dim middleX As Integer
                    ' The line goes on the edge that faces the credit block. That is the left edge
                    ' when the grid is mirrored, and the right edge otherwise.
                    If records_Gridview.RightToLeft = RightToLeft.Yes OrElse language = "AR" Then
                        middleX = e.CellBounds.Left + 1
                    Else
                        middleX = e.CellBounds.Right - 1
                    End If
                    e.Graphics.DrawLine(borderPen, middleX, e.CellBounds.Top, middleX, e.CellBounds.Bottom)
                End Using

                ' Marking the event as handled stops the default painting from running again and
                ' covering the line.
                e.Handled = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    ' ==================== LOAD REPORT DATA ====================
    Public Sub LoadTradingAndPandLData()
        Try
            ' The Finally block restores the cursor on every path, including the early Return
            ' after a failed date check.
            Me.Cursor = Cursors.WaitCursor

            ' If the dates fail this check, the grid keeps the rows from the previous load.
            If fromdate.Value.Date > todate.Value.Date Then
                Dim msg = If(language = "AR", "تاريخ البداية لا يمكن أن يكون بعد تاريخ النهاية!", "From Date cannot be later than To Date!")
                MessageBox.Show(msg, "Validation", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                fromdate.Focus()
                Return
            End If

            ' Val of empty or non-numeric text gives 0. Any value of 0 or less is replaced by 1,
            ' for both company and branch.
            Dim compId As Integer = CInt(Val(CompanyId))
            If compId <= 0 Then compId = 1
            Dim brId As Integer = CInt(Val(BranchId))
            If brId <= 0 Then brId = 1

            ' Sync missing vouchers before loading report
            ClassPayrollAccounting.SyncMissingVouchers()

            ' Passing -1D as the closing stock makes GetTradingAndPandLData send @closingStock as
            ' NULL.
            Dim dt As DataTable = GetTradingAndPandLData(fromdate.Value.Date, todate.Value.Date, compId, brId, -1D)

            ' A failed query throws and reaches the message box below; a Nothing result shows the
            ' "no transactions" row.
            If dt Is Nothing Then dt = New DataTable()

            ' An empty table reaches PopulateGrid, which shows the "no transactions" row.
            PopulateGrid(dt)

        Catch ex As Exception
            MessageBox.Show("Error loading Trading & Profit and Loss: " & ex.Message, "Data Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ' ==================== POPULATE GRID ====================
    Private Sub PopulateGrid(dt As DataTable)
        ' Layout is suspended while rows are rebuilt. Rows.Clear removes the previous result so
        ' loads never pile up.
        records_Gridview.SuspendLayout()
        records_Gridview.Rows.Clear()

        Dim isAr As Boolean = (language = "AR")

        ' With no data, one italic placeholder row carries the message on both sides, tagged
        ' EMPTY. ResumeLayout must be called before this early Return.
        If dt Is Nothing OrElse dt.Rows.Count = 0 Then
            Dim msg = If(isAr, "لا توجد حركات في حساب المتاجرة والأرباح والخسائر للفترة المحددة", "No transactions found for the selected period")
            Dim rowIdx As Integer = records_Gridview.Rows.Add(msg, "", "", msg, "", "", 0, "EMPTY", "", "")
            Dim row As DataGridViewRow = records_Gridview.Rows(rowIdx)
            row.Height = 35
            row.DefaultCellStyle.Font = New Font(records_Gridview.Font.FontFamily, 9.5, FontStyle.Italic)
            row.DefaultCellStyle.ForeColor = Color.FromArgb(100, 116, 139)
            row.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            records_Gridview.ResumeLayout()
            Return
        End If

        ' Calculate section totals from DataTable
        Dim tradingDrTotal As Decimal = 0
        Dim tradingCrTotal As Decimal = 0
        Dim plDrTotal As Decimal = 0
        Dim plCrTotal As Decimal = 0

        For Each row As DataRow In dt.Rows
            ' A row with a NULL section_id counts as 0. It then falls into neither total and
            ' neither section below, so it is never shown.
            Dim sid As Integer = If(IsDBNull(row("section_id")), 0, CInt(row("section_id")))
            If sid = 1 Then
                If Not IsDBNull(row("dr_amount")) Then
                    Dim val As Decimal = 0
                    ' Values that are NULL or fail to parse as Decimal are skipped, not treated as
                    ' errors.
                    If Decimal.TryParse(row("dr_amount").ToString(), val) Then tradingDrTotal += val
                End If
                If Not IsDBNull(row("cr_amount")) Then
                    Dim val As Decimal = 0
                    If Decimal.TryParse(row("cr_amount").ToString(), val) Then tradingCrTotal += val
                End If
            ElseIf sid = 2 Then
                If Not IsDBNull(row("dr_amount")) Then
                    Dim val As Decimal = 0
                    If Decimal.TryParse(row("dr_amount").ToString(), val) Then plDrTotal += val
                End If
                If Not IsDBNull(row("cr_amount")) Then
                    Dim val As Decimal = 0
                    If Decimal.TryParse(row("cr_amount").ToString(), val) Then plCrTotal += val
                End If
            End If
        Next

        ' The trading rows are picked with a DataTable filter expression. A result without a
        ' section_id column would throw here, and the caller's message box would report it.
        Dim tradingRows() As DataRow = dt.Select("section_id = 1")

        ' =========== TRADING ACCOUNT BANNER ===========
        If tradingRows.Length > 0 Then
            Dim banner1Left As String = If(isAr, "حساب المتاجرة", "TRADING ACCOUNT")
            Dim banner1Right As String = If(isAr, "حساب المتاجرة", "TRADING ACCOUNT")
            Dim bIdx As Integer = records_Gridview.Rows.Add(banner1Left, "", "", banner1Right, "", "", 1, "BANNER", "", "")
            Dim bRow As DataGridViewRow = records_Gridview.Rows(bIdx)
            bRow.Height = 28
            bRow.DefaultCellStyle.Font = New Font(records_Gridview.Font.FontFamily, 9.5, FontStyle.Bold)
            bRow.DefaultCellStyle.BackColor = Color.FromArgb(241, 245, 249)
            bRow.DefaultCellStyle.ForeColor = Color.FromArgb(30, 41, 59)
            bRow.DefaultCellStyle.SelectionBackColor = Color.FromArgb(226, 232, 240)
            bRow.DefaultCellStyle.SelectionForeColor = Color.FromArgb(30, 41, 59)
            bRow.Cells("col_dr_particulars").Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            bRow.Cells("col_cr_particulars").Style.Alignment = DataGridViewContentAlignment.MiddleCenter

            ' Each result row fills one grid row with both a debit and a credit entry side by
            ' side. The pairing of the two sides comes from the stored procedure's rows, not from
            ' this code.
            For Each row As DataRow In tradingRows
                Dim dLeft = GetRowParticulars(row, "dr", isAr)
                Dim dIn = FormatAmount(row, "dr_inner_amount")
                Dim dOut = FormatAmount(row, "dr_amount")
                Dim drLedger = GetRowLedger(row, "dr", isAr)
                Dim cLeft = GetRowParticulars(row, "cr", isAr)
                Dim cIn = FormatAmount(row, "cr_inner_amount")
                Dim cOut = FormatAmount(row, "cr_amount")
                Dim crLedger = GetRowLedger(row, "cr", isAr)
                Dim nIdx As Integer = records_Gridview.Rows.Add(dLeft, dIn, dOut, cLeft, cIn, cOut, 1, "DATA", drLedger, crLedger)
                ' StyleDataRow runs after the row is added, because its alternating colour depends
                ' on the new row's index in the grid.
                StyleDataRow(records_Gridview.Rows(nIdx), row, isAr)
            Next

            ' Total Trading Account row
            Dim tRowIdx As Integer = records_Gridview.Rows.Add(
                If(isAr, "إجمالي حساب المتاجرة", "TOTAL TRADING ACCOUNT"), "",
                If(tradingDrTotal = 0, "0.00", tradingDrTotal.ToString("N2")),
                If(isAr, "إجمالي حساب المتاجرة", "TOTAL TRADING ACCOUNT"), "",
                If(tradingCrTotal = 0, "0.00", tradingCrTotal.ToString("N2")),
                1, "SECTION_TOTAL", "", "")
            Dim tRow As DataGridViewRow = records_Gridview.Rows(tRowIdx)
            tRow.Height = 30
            tRow.DefaultCellStyle.Font = New Font(records_Gridview.Font.FontFamily, 9.5, FontStyle.Bold)
            tRow.DefaultCellStyle.BackColor = Color.FromArgb(226, 232, 240)
            tRow.DefaultCellStyle.ForeColor = Color.FromArgb(15, 23, 42)
            tRow.DefaultCellStyle.SelectionBackColor = Color.FromArgb(203, 213, 225)
            tRow.DefaultCellStyle.SelectionForeColor = Color.FromArgb(15, 23, 42)
        End If

        ' The profit and loss block repeats the trading block's pattern with section_id 2 and its
        ' own colours.
        Dim plRows() As DataRow = dt.Select("section_id = 2")

        ' =========== PROFIT & LOSS ACCOUNT BANNER ===========
        If plRows.Length > 0 Then
            ' A thin spacer row comes before the profit and loss banner whenever that section has
            ' rows, even when there is no trading section above it.
            Dim spacerIdx As Integer = records_Gridview.Rows.Add("", "", "", "", "", "", 0, "SPACER", "", "")
            Dim spRow As DataGridViewRow = records_Gridview.Rows(spacerIdx)
            spRow.Height = 14
            spRow.DefaultCellStyle.BackColor = Color.FromArgb(248, 250, 252)
            spRow.DefaultCellStyle.SelectionBackColor = Color.FromArgb(248, 250, 252)

            Dim banner2Left As String = If(isAr, "حساب الأرباح والخسائر", "PROFIT & LOSS ACCOUNT")
            Dim banner2Right As String = If(isAr, "حساب الأرباح والخسائر", "PROFIT & LOSS ACCOUNT")
            Dim bIdx2 As Integer = records_Gridview.Rows.Add(banner2Left, "", "", banner2Right, "", "", 2, "BANNER", "", "")
            Dim bRow2 As DataGridViewRow = records_Gridview.Rows(bIdx2)
            bRow2.Height = 28
            bRow2.DefaultCellStyle.Font = New Font(records_Gridview.Font.FontFamily, 9.5, FontStyle.Bold)
            bRow2.DefaultCellStyle.BackColor = Color.FromArgb(254, 243, 199)
            bRow2.DefaultCellStyle.ForeColor = Color.FromArgb(120, 53, 15)
            bRow2.DefaultCellStyle.SelectionBackColor = Color.FromArgb(253, 230, 138)
            bRow2.DefaultCellStyle.SelectionForeColor = Color.FromArgb(120, 53, 15)
            bRow2.Cells("col_dr_particulars").Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            bRow2.Cells("col_cr_particulars").Style.Alignment = DataGridViewContentAlignment.MiddleCenter

            For Each row As DataRow In plRows
                Dim dLeft = GetRowParticulars(row, "dr", isAr)
                Dim dIn = FormatAmount(row, "dr_inner_amount")
                Dim dOut = FormatAmount(row, "dr_amount")
                Dim drLedger = GetRowLedger(row, "dr", isAr)
                Dim cLeft = GetRowParticulars(row, "cr", isAr)
                Dim cIn = FormatAmount(row, "cr_inner_amount")
                Dim cOut = FormatAmount(row, "cr_amount")
                Dim crLedger = GetRowLedger(row, "cr", isAr)
                Dim nIdx2 As Integer = records_Gridview.Rows.Add(dLeft, dIn, dOut, cLeft, cIn, cOut, 2, "DATA", drLedger, crLedger)
                StyleDataRow(records_Gridview.Rows(nIdx2), row, isAr)
            Next

            ' Total Profit & Loss Account row
            Dim pRowIdx As Integer = records_Gridview.Rows.Add(
                If(isAr, "إجمالي الأرباح والخسائر", "TOTAL PROFIT & LOSS"), "",
                If(plDrTotal = 0, "0.00", plDrTotal.ToString("N2")),
                If(isAr, "إجمالي الأرباح والخسائر", "TOTAL PROFIT & LOSS"), "",
                If(plCrTotal = 0, "0.00", plCrTotal.ToString("N2")),
                2, "SECTION_TOTAL", "", "")
            Dim pRow As DataGridViewRow = records_Gridview.Rows(pRowIdx)
            pRow.Height = 32
            pRow.DefaultCellStyle.Font = New Font(records_Gridview.Font.FontFamily, 10, FontStyle.Bold)
            pRow.DefaultCellStyle.BackColor = Color.FromArgb(203, 213, 225)
            pRow.DefaultCellStyle.ForeColor = Color.FromArgb(15, 23, 42)
            pRow.DefaultCellStyle.SelectionBackColor = Color.FromArgb(148, 163, 184)
            pRow.DefaultCellStyle.SelectionForeColor = Color.FromArgb(15, 23, 42)
        End If

        ' ClearSelection stops the first row from showing as selected after a reload.
        records_Gridview.ResumeLayout()
        records_Gridview.ClearSelection()
    End Sub

    ' ==================== STYLE DATA ROW based on particulars ====================
    Private Sub StyleDataRow(row As DataGridViewRow, dataRow As DataRow, isAr As Boolean)
        ' Alternating row base color
        If row.Index Mod 2 = 1 Then
            row.DefaultCellStyle.BackColor = Color.FromArgb(248, 250, 252)
        Else
            row.DefaultCellStyle.BackColor = Color.White
        End If
        row.Height = 26

        ' ---- Style Dr-side special rows ----
        Dim drPart As String = If(IsDBNull(dataRow("dr_particulars")), "", dataRow("dr_particulars").ToString())

        ' Gross and net profit on the debit side get a green background across all three Dr cells,
        ' with bold text on the particulars and amount cells.
        If drPart.Contains("Gross Profit") Then
            ' Gross profit => highlight it
            Dim highlightBg As Color = Color.FromArgb(220, 252, 231) ' Soft success background
            row.Cells("col_dr_particulars").Style.BackColor = highlightBg
            row.Cells("col_dr_inner").Style.BackColor = highlightBg
            row.Cells("col_dr_outer").Style.BackColor = highlightBg
            row.Cells("col_dr_particulars").Style.ForeColor = Color.FromArgb(22, 101, 52) ' Dark green text
            row.Cells("col_dr_outer").Style.ForeColor = Color.FromArgb(22, 101, 52)
            row.Cells("col_dr_particulars").Style.Font = New Font(records_Gridview.Font.FontFamily, 9, FontStyle.Bold)
            row.Cells("col_dr_outer").Style.Font = New Font(records_Gridview.Font.FontFamily, 9, FontStyle.Bold)
        ElseIf drPart.Contains("Net Profit") Then
            Dim highlightBg As Color = Color.FromArgb(220, 252, 231) ' Soft success background
            row.Cells("col_dr_particulars").Style.BackColor = highlightBg
            row.Cells("col_dr_inner").Style.BackColor = highlightBg
            row.Cells("col_dr_outer").Style.BackColor = highlightBg
            row.Cells("col_dr_particulars").Style.ForeColor = Color.FromArgb(21, 128, 61) ' Dark green text
            row.Cells("col_dr_outer").Style.ForeColor = Color.FromArgb(21, 128, 61)
            row.Cells("col_dr_particulars").Style.Font = New Font(records_Gridview.Font.FontFamily, 9.5, FontStyle.Bold)
            row.Cells("col_dr_outer").Style.Font = New Font(records_Gridview.Font.FontFamily, 9.5, FontStyle.Bold)
        ElseIf drPart.Contains("Gross Loss") Then
            ' Gross loss => highlight it
            Dim highlightBg As Color = Color.FromArgb(254, 226, 226) ' Soft danger background
            row.Cells("col_dr_particulars").Style.BackColor = highlightBg
            row.Cells("col_dr_inner").Style.BackColor = highlightBg
            row.Cells("col_dr_outer").Style.BackColor = highlightBg
            row.Cells("col_dr_particulars").Style.ForeColor = Color.FromArgb(153, 27, 27) ' Dark red text
            row.Cells("col_dr_outer").Style.ForeColor = Color.FromArgb(153, 27, 27)
            row.Cells("col_dr_particulars").Style.Font = New Font(records_Gridview.Font.FontFamily, 9, FontStyle.Bold)
            row.Cells("col_dr_outer").Style.Font = New Font(records_Gridview.Font.FontFamily, 9, FontStyle.Bold)
        ElseIf drPart.Contains("Return") Then
            row.Cells("col_dr_particulars").Style.Font = New Font(records_Gridview.Font.FontFamily, 9, FontStyle.Italic)
            row.Cells("col_dr_particulars").Style.ForeColor = Color.FromArgb(71, 85, 105)
        End If

        ' ---- Style Cr-side special rows ----
        Dim crPart As String = If(IsDBNull(dataRow("cr_particulars")), "", dataRow("cr_particulars").ToString())

        If crPart.Contains("Gross Profit") Then
            Dim highlightBg As Color = Color.FromArgb(220, 252, 231) ' Soft success background
            row.Cells("col_cr_particulars").Style.BackColor = highlightBg
            row.Cells("col_cr_inner").Style.BackColor = highlightBg
            row.Cells("col_cr_outer").Style.BackColor = highlightBg
            row.Cells("col_cr_particulars").Style.ForeColor = Color.FromArgb(22, 101, 52)
            row.Cells("col_cr_outer").Style.ForeColor = Color.FromArgb(22, 101, 52)
            row.Cells("col_cr_particulars").Style.Font = New Font(records_Gridview.Font.FontFamily, 9, FontStyle.Bold)
            row.Cells("col_cr_outer").Style.Font = New Font(records_Gridview.Font.FontFamily, 9, FontStyle.Bold)
        ElseIf crPart.Contains("Gross Loss") Then
            Dim highlightBg As Color = Color.FromArgb(254, 226, 226) ' Soft danger background
            row.Cells("col_cr_particulars").Style.BackColor = highlightBg
            row.Cells("col_cr_inner").Style.BackColor = highlightBg
            row.Cells("col_cr_outer").Style.BackColor = highlightBg
            row.Cells("col_cr_particulars").Style.ForeColor = Color.FromArgb(153, 27, 27)
            row.Cells("col_cr_outer").Style.ForeColor = Color.FromArgb(153, 27, 27)
            row.Cells("col_cr_particulars").Style.Font = New Font(records_Gridview.Font.FontFamily, 9, FontStyle.Bold)
            row.Cells("col_cr_outer").Style.Font = New Font(records_Gridview.Font.FontFamily, 9, FontStyle.Bold)
        ElseIf crPart.Contains("Net Loss") Then
            Dim highlightBg As Color = Color.FromArgb(254, 226, 226)
            row.Cells("col_cr_particulars").Style.BackColor = highlightBg
            row.Cells("col_cr_inner").Style.BackColor = highlightBg
            row.Cells("col_cr_outer").Style.BackColor = highlightBg
            row.Cells("col_cr_particulars").Style.ForeColor = Color.FromArgb(185, 28, 28)
            row.Cells("col_cr_outer").Style.ForeColor = Color.FromArgb(185, 28, 28)
            row.Cells("col_cr_particulars").Style.Font = New Font(records_Gridview.Font.FontFamily, 9.5, FontStyle.Bold)
            row.Cells("col_cr_outer").Style.Font = New Font(records_Gridview.Font.FontFamily, 9.5, FontStyle.Bold)
        ElseIf crPart.Contains("Return") Then
            row.Cells("col_cr_particulars").Style.Font = New Font(records_Gridview.Font.FontFamily, 9, FontStyle.Italic)
            row.Cells("col_cr_particulars").Style.ForeColor = Color.FromArgb(71, 85, 105)
        End If
    End Sub

    ' ==================== LANGUAGE HELPER METHODS ====================
    Private Function GetRowParticulars(row As DataRow, side As String, isAr As Boolean) As String
        ' This prefers the Arabic column when the view is Arabic and that column exists, is not
        ' NULL and is non-empty after trimming. Otherwise it falls back to the English column, and
        ' then to "". For example, an Arabic value of only spaces trims to empty, so the English
        ' text is shown.
        Dim enColName As String = side & "_particulars"
        Dim arColName As String = side & "_particulars_ar"
        Dim result As String = ""
        If isAr AndAlso row.Table.Columns.Contains(arColName) AndAlso Not IsDBNull(row(arColName)) Then
            result = row(arColName).ToString().Trim()
        End If
        If String.IsNullOrEmpty(result) AndAlso row.Table.Columns.Contains(enColName) AndAlso Not IsDBNull(row(enColName)) Then
            result = row(enColName).ToString().Trim()
        End If
        Return result
    End Function

    ''' <summary>
    ''' Ledger names use the same Arabic-first fallback, on the dr_ledger_name and cr_ledger_name
    ''' columns and their _ar versions.
    ''' </summary>
    Private Function GetRowLedger(row As DataRow, side As String, isAr As Boolean) As String
        Dim enColName As String = side & "_ledger_name"
        Dim arColName As String = side & "_ledger_name_ar"
        Dim result As String = ""
        If isAr AndAlso row.Table.Columns.Contains(arColName) AndAlso Not IsDBNull(row(arColName)) Then
            result = row(arColName).ToString().Trim()
        End If
        If String.IsNullOrEmpty(result) AndAlso row.Table.Columns.Contains(enColName) AndAlso Not IsDBNull(row(enColName)) Then
            result = row(enColName).ToString().Trim()
        End If
        Return result
    End Function

    ''' <summary>
    ''' This returns "" for a missing column, a NULL or text that does not parse, so those cells
    ''' stay blank instead of showing 0.00. For example, 1500 is shown as "1,500.00" under an
    ''' English culture.
    ''' </summary>
    Private Function FormatAmount(row As DataRow, colName As String) As String
        If Not row.Table.Columns.Contains(colName) OrElse IsDBNull(row(colName)) Then Return ""
        Dim amt As Decimal = 0
        If Decimal.TryParse(row(colName).ToString(), amt) Then Return amt.ToString("N2")
        Return ""
    End Function

    ' ==================== REPORT ====================
    Public Sub reportshow()
        ' The report document is declared outside the Try so the Catch can pass it to
        ' CloseUnlessShown.
        Dim cryrpt As ReportDocument = Nothing
        Try
            ' The dates are checked here too, so the Ctrl+P shortcut cannot open a report with a
            ' reversed range.
            If fromdate.Value.Date > todate.Value.Date Then
                Dim msg = If(language = "AR", "تاريخ البداية لا يمكن أن يكون بعد تاريخ النهاية!", "From Date cannot be later than To Date!")
                MessageBox.Show(msg, "Validation", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                fromdate.Focus()
                Return
            End If

            cryrpt = New ReportDocument

            If language = "AR" Then
                ' The layout file is loaded from the reports folder under the application's
                ' startup path, with separate Arabic and English files. A missing file throws and
                ' ends in the catch below.
                cryrpt.Load(Application.StartupPath & "\reports\Trading_and_PandL_Report_ar.rpt")
            Else
                cryrpt.Load(Application.StartupPath & "\reports\Trading_and_PandL_Report_En.rpt")
            End If

            ' Database logon is applied before any parameters are set on the loaded document.
            ClassCrystalReport.ApplyReportLogon(cryrpt)

            ' The report already shown in the shared viewer is closed before the new one takes its
            ' place.
            ClassCrystalReport.CloseShownReport(report.CrystalReportViewer1)

            ' The financial year is read again so the report follows the current session value,
            ' not the one read when the form loaded.
            FinancialYearId = CInt(Val(Class_sharedData.financialYear))

            ' These are sent as ISO-style strings in the same format the data layer uses for the
            ' stored procedure.
            Dim fromDateStr As String = fromdate.Value.ToString("yyyy-MM-dd")
            Dim toDateStr As String = todate.Value.ToString("yyyy-MM-dd")
            Dim compId As Integer = CInt(Val(CompanyId))
            Dim brId As Integer = CInt(Val(BranchId))

            ' Each of these is set only if the layout defines a parameter with that name, so a
            ' layout missing one of them still opens. The @closingStock value is passed as 0.0.
            SetReportParamIfExists(cryrpt, "@fromDate", fromDateStr)
            SetReportParamIfExists(cryrpt, "@toDate", toDateStr)
            SetReportParamIfExists(cryrpt, "@company", compId)
            SetReportParamIfExists(cryrpt, "@branch", brId)
            SetReportParamIfExists(cryrpt, "@closingStock", 0.0)
            SetReportParamIfExists(cryrpt, "@financialYear", FinancialYearId)

            ' These two are set directly, using the pickers' displayed text. A layout without
            ' from_date or to_date would throw here and land in the catch.
            cryrpt.SetParameterValue("from_date", fromdate.Text)
            cryrpt.SetParameterValue("to_date", todate.Text)

            ' The selection formula is cleared so a formula left in the shared viewer from an
            ' earlier report does not filter this one.
            report.CrystalReportViewer1.SelectionFormula = ""

            report.CrystalReportViewer1.RefreshReport()
            report.CrystalReportViewer1.ReportSource = cryrpt
            report.CrystalReportViewer1.Visible = True
            ' The viewer has drill-down turned off, and the report form is shown and brought to
            ' the front.
            report.CrystalReportViewer1.EnableDrillDown = False
            report.Show()
            report.BringToFront()

        Catch ex As Exception
            MessageBox.Show("Error opening Trading & Profit and Loss report: " & ex.Message, "Report Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' On failure the document is handed to CloseUnlessShown along with the viewer.
            ClassCrystalReport.CloseUnlessShown(report.CrystalReportViewer1, cryrpt)
        End Try
    End Sub

    ''' <summary>
    ''' This matches the parameter name case-insensitively and sets the value under the report's own
    ''' spelling of the name. It stops at the first match, and a Nothing value is sent as "". A
    ''' missing parameter, or an error while setting one, is skipped silently.
    ''' </summary>
    Private Sub SetReportParamIfExists(doc As ReportDocument, paramName As String, val As Object)
        Try
            If doc IsNot Nothing AndAlso doc.DataDefinition IsNot Nothing AndAlso doc.DataDefinition.ParameterFields IsNot Nothing Then
                For Each p As ParameterFieldDefinition In doc.DataDefinition.ParameterFields
                    If p.ParameterFieldName.Equals(paramName, StringComparison.OrdinalIgnoreCase) Then
                        doc.SetParameterValue(p.ParameterFieldName, If(val, ""))
                        Return
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub

    ' ==================== DATA LAYER ====================
    Function GetTradingAndPandLData(ByVal fromDateVal As Date, ByVal toDateVal As Date, Optional ByVal compId As Integer = 1, Optional ByVal brId As Integer = 1, Optional ByVal closingStockVal As Decimal = -1) As DataTable
        ' The parameters are cleared first because obj.cmd is shared and keeps them between calls.
        ' A negative closing stock, such as the default -1, is sent as NULL, while 0 or more is
        ' sent as is. A financial year of 0 or less is also sent as NULL.
        Try
            obj.cmd.Parameters.Clear()
            obj.cmd.CommandType = CommandType.StoredProcedure
            obj.cmd.CommandText = "sp_Trading_and_Profit_and_Loss"
            obj.cmd.Parameters.AddWithValue("@fromDate", fromDateVal.ToString("yyyy-MM-dd"))
            obj.cmd.Parameters.AddWithValue("@toDate", toDateVal.ToString("yyyy-MM-dd"))
            obj.cmd.Parameters.AddWithValue("@company", compId)
            obj.cmd.Parameters.AddWithValue("@branch", brId)
            If closingStockVal >= 0 Then obj.cmd.Parameters.AddWithValue("@closingStock", closingStockVal) Else obj.cmd.Parameters.AddWithValue("@closingStock", DBNull.Value)
            If FinancialYearId > 0 Then obj.cmd.Parameters.AddWithValue("@financialYear", FinancialYearId) Else obj.cmd.Parameters.AddWithValue("@financialYear", DBNull.Value)
            ' The result is read from obj.dt after the call; any exception is passed on to the caller.
            obj.gettablestore("sp_Trading_and_Profit_and_Loss")
            ' gettablestore gives a table without columns when the call fails.
            If obj.dt.Columns.Count = 0 Then Throw New DataException("sp_Trading_and_Profit_and_Loss failed")
            Return obj.dt
        Catch ex As Exception
            ' The bare Throw rethrows the original exception with its stack trace unchanged.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' This sets up the same six parameters, with the same NULL rules, for the summary procedure.
    ''' Unlike GetTradingAndPandLData, it has no column-count check and returns Nothing on any
    ''' exception instead of throwing.
    ''' </summary>
    Function GetTradingAndPandLSummary(ByVal fromDateVal As Date, ByVal toDateVal As Date, Optional ByVal compId As Integer = 1, Optional ByVal brId As Integer = 1, Optional ByVal closingStockVal As Decimal = -1) As DataTable
        Try
            obj.cmd.Parameters.Clear()
            obj.cmd.CommandType = CommandType.StoredProcedure
            obj.cmd.CommandText = "sp_Trading_and_PandL_Summary"
            obj.cmd.Parameters.AddWithValue("@fromDate", fromDateVal.ToString("yyyy-MM-dd"))
            obj.cmd.Parameters.AddWithValue("@toDate", toDateVal.ToString("yyyy-MM-dd"))
            obj.cmd.Parameters.AddWithValue("@company", compId)
            obj.cmd.Parameters.AddWithValue("@branch", brId)
            If closingStockVal >= 0 Then obj.cmd.Parameters.AddWithValue("@closingStock", closingStockVal) Else obj.cmd.Parameters.AddWithValue("@closingStock", DBNull.Value)
            If FinancialYearId > 0 Then obj.cmd.Parameters.AddWithValue("@financialYear", FinancialYearId) Else obj.cmd.Parameters.AddWithValue("@financialYear", DBNull.Value)
            obj.gettablestore("sp_Trading_and_PandL_Summary")
            Return obj.dt
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

End Class
