' Shows an income and expenditure statement for a chosen date range, both in a two-sided grid and
' as a Crystal Reports document. On load, the form copies session values (user, language, company,
' branch, financial year) from Class_sharedData, builds the grid columns, and runs
' sp_Income_and_Expenditure_Report through the shared Class1 command object. Each returned row
' becomes one grid row, and its row_type value picks the styling. Before each grid load, the
' procedure's definition is checked and the procedure is recreated if it lacks @financialYear; a
' result with no columns triggers one rebuild and retry. Printing loads a .rpt template, passes it
' the same date, company, branch and financial-year values, and shows it in the shared report
' viewer form.
Imports System.Windows.Forms
Imports System.Data
Imports System.Drawing
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.IO

Public Class Income_and_Expenditure_Form
    ''' <summary>
    ''' Single data-access object used by every query in this form. Its cmd is cleared and filled
    ''' again before each stored-procedure call, so parameters from an earlier run are not carried
    ''' into the next one.
    ''' </summary>
    Private ReadOnly obj As New Class1

    ''' <summary>
    ''' Session fields are kept as strings copied by InitializeSharedData. CompanyId and BranchId
    ''' are parsed back to integers when parameters are built. An empty CompanyId is the signal used
    ''' throughout the form to re-read the shared data.
    ''' </summary>
    Private UserId As String = ""
    Private username As String = ""
    ''' <summary>
    ''' Stored upper-cased and defaulting to "EN", so every comparison with "AR" in this form is
    ''' exact-case.
    ''' </summary>
    Private language As String = "EN"
    Private MainFormShared As Form = Nothing
    Private CompanyId As String = ""
    Private BranchId As String = ""
    Private companyNameDisplay As String = ""
    ''' <summary>
    ''' Set from Class_sharedData.financialYear on load and again before printing. A value of 0
    ''' means no financial year and is sent to the procedure as NULL.
    ''' </summary>
    Private FinancialYearId As Integer = 0
    Private FyStartDate As Date = Nothing
    Private FyEndDate As Date = Nothing
    Private FyIsClosed As Boolean = False
    Private FyLabel As String = ""

    ' report data (filled once and reused for grid/report)
    Private dtReport As DataTable = Nothing

    ''' <summary>
    ''' Shared data is loaded here as well as in Load, so the fields and GetCompanyBranchFilter are
    ''' usable before the form is shown.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        InitializeSharedData()
    End Sub

    ''' <summary>
    ''' Read from Class_db_selection on every access. Only the exact value "No" causes the branch id
    ''' to be sent to the procedure and the report.
    ''' </summary>
    Public ReadOnly Property DataSharing() As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    ''' <summary>
    ''' Makes sure this form's session fields are loaded first when CompanyId is still empty. The
    ''' filter text itself comes entirely from Class_db_selection.GetCompanyBranchFilter.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional ByVal tableAlias As String = "") As String
        If String.IsNullOrEmpty(CompanyId) Then
            InitializeSharedData()
        End If
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    ''' <summary>
    ''' Overwrites every session field on each call, so a later call picks up changes in
    ''' Class_sharedData. The language falls back to "EN" when the shared value is empty.
    ''' </summary>
    Private Sub InitializeSharedData()
        UserId = Class_sharedData.UserId.ToString()
        username = Class_sharedData.Username
        language = If(String.IsNullOrEmpty(Class_sharedData.Language), "EN", Class_sharedData.Language.ToUpper())
        MainFormShared = Class_sharedData.MainForm
        CompanyId = Class_sharedData.company_id.ToString()
        BranchId = Class_sharedData.branch_id.ToString()
    End Sub

    ''' <summary>
    ''' The order matters. Shared data comes first because language drives the texts and grid
    ''' headers. Then come the date pickers, theming and the columns, and LoadReportData runs last
    ''' because PopulateGrid adds rows by position into the columns SetupGridView creates. Any
    ''' exception stops the remaining steps and is shown as a warning.
    ''' </summary>
    Private Sub Income_and_Expenditure_Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            InitializeSharedData()

            ' Enable DoubleBuffering for smooth rendering
            Try
                ' DoubleBuffered is a protected Control property, so it is set through reflection
                ' with NonPublic binding. Failures are ignored and the grid simply draws without
                ' double buffering.
                Dim dgProp As Object = GetType(Control).GetProperty("DoubleBuffered",
                    Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                If dgProp IsNot Nothing Then dgProp.SetValue(records_Gridview, True, Nothing)
            Catch
            End Try

            ClassFormControls.ApplyDateFormat(fromdate, "date")
            ClassFormControls.ApplyDateFormat(todate, "date")
            ClassFinancialYearClosing.EnsureSchema()
            ' Val returns 0 for empty or non-numeric text (for example "" gives 0, and "5x" gives
            ' 5). A result of 0 is later sent as a NULL @financialYear.
            FinancialYearId = CInt(Val(Class_sharedData.financialYear))
            ' The pickers are widened to the full DateTimePicker range before Today is assigned,
            ' because assigning a Value outside MinDate/MaxDate throws
            ' ArgumentOutOfRangeException.
            fromdate.MinDate = DateTimePicker.MinimumDateTime
            fromdate.MaxDate = DateTimePicker.MaximumDateTime
            todate.MinDate = DateTimePicker.MinimumDateTime
            todate.MaxDate = DateTimePicker.MaximumDateTime
            fromdate.Value = Today
            todate.Value = Today

            ApplyThemes()
            SetupGridView()
            FetchCompanyName()
            ' Lets the form's KeyDown handler see Escape, F5, Enter and Ctrl+P before the focused
            ' control does.
            Me.KeyPreview = True

            ' Auto-load data on startup
            LoadReportData()

        Catch ex As Exception
            MessageBox.Show("Error initializing Income & Expenditure form: " & ex.Message,
                "Initialization Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the title, labels and button texts in Arabic or English. A financial-year suffix is
    ''' added only when FyLabel has text; for example, FyLabel "FY1" gives the English title ending
    ''' " (FY: FY1)". Errors are ignored, so the designer texts remain.
    ''' </summary>
    Private Sub ApplyThemes()
        Try
            ClassThemeManager.StyleReportFormButtons(Peview_btn, "display")
            ClassThemeManager.StyleReportFormButtons(Print_btn, "print")
            ClassThemeManager.StyleReportForm(Me, Label5)

            Dim fyFormText As String = If(Not String.IsNullOrEmpty(FyLabel), String.Format(" (FY: {0})", FyLabel), "")
            Dim fyFormTextAr As String = If(Not String.IsNullOrEmpty(FyLabel), String.Format(" (السنة المالية: {0})", FyLabel), "")

            If language = "AR" Then
                Me.Text = "بيان الإيرادات والمصروفات" & fyFormTextAr
                Label5.Text = "بيان الإيرادات والمصروفات" & fyFormTextAr
                Label1.Text = "من تاريخ"
                Label2.Text = "إلى تاريخ"
                Peview_btn.Text = "عرض"
                Print_btn.Text = "طباعة"
            Else
                Me.Text = "Income And Expenditure Statement" & fyFormText
                Label5.Text = "Income And Expenditure Statement" & fyFormText
                Label1.Text = "From"
                Label2.Text = "To"
                Peview_btn.Text = "Preview"
                Print_btn.Text = "Print"
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub FetchCompanyName()
        Try
            If String.IsNullOrEmpty(CompanyId) Then InitializeSharedData()
            ' The id is embedded in the SQL text with single quotes doubled. Each ISNULL falls
            ' back to the other language's name, so a company with only an English name still gets
            ' a value for Arabic display.
            Dim q As String = "SELECT ISNULL(company_name_EN, company_name_AR) AS compName, ISNULL(company_name_AR, company_name_EN) AS compNameAr FROM [company_profile] WHERE [id] = '" & CompanyId.Replace("'", "''") & "'"
            Dim dt_co As DataTable = obj.gettable(q)
            ' When no row comes back, companyNameDisplay keeps its previous value. Only an
            ' exception resets it to an empty string.
            If dt_co IsNot Nothing AndAlso dt_co.Rows.Count > 0 Then
                companyNameDisplay = If(language = "AR", dt_co.Rows(0)("compNameAr").ToString(), dt_co.Rows(0)("compName").ToString())
            End If
        Catch
            companyNameDisplay = ""
        End Try
    End Sub

    ''' <summary>
    ''' Clears and recreates all eleven columns in a fixed order: five expenditure columns
    ''' (particulars, cash, card, credit, total), five income columns in the same pattern, and one
    ''' hidden row-type column. PopulateGrid adds values by position, so this order must match its
    ''' Rows.Add arguments.
    ''' </summary>
    Private Sub SetupGridView()
        Try
            records_Gridview.Columns.Clear()

            records_Gridview.AutoGenerateColumns = False
            records_Gridview.AllowUserToAddRows = False
            records_Gridview.AllowUserToDeleteRows = False
            records_Gridview.ReadOnly = True
            records_Gridview.MultiSelect = False
            records_Gridview.RowHeadersVisible = False
            records_Gridview.EnableHeadersVisualStyles = False
            records_Gridview.ColumnHeadersHeight = 36
            records_Gridview.RowTemplate.Height = 27
            ' Fill mode shares the width by FillWeight; for example, 160 for particulars against
            ' 60 for each payment column makes the name column roughly 2.7 times as wide.
            ' MinimumWidth stops narrow windows from squeezing columns below those widths.
            records_Gridview.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            records_Gridview.CellBorderStyle = DataGridViewCellBorderStyle.SingleHorizontal
            records_Gridview.GridColor = Color.FromArgb(226, 232, 240)
            records_Gridview.BackgroundColor = Color.White

            Dim isArabic As Boolean = (language = "AR")

            ' RightToLeft mirrors the on-screen column order for Arabic. The CellPainting handler
            ' moves its divider line to match.
            If isArabic Then
                records_Gridview.RightToLeft = Windows.Forms.RightToLeft.Yes
            Else
                records_Gridview.RightToLeft = Windows.Forms.RightToLeft.No
            End If

            ' Red for Expenditure (Dr), Green for Income (Cr)
            ' Includes Cash / Card / Credit sub-columns + Total
            Dim expHeader As String = If(isArabic, "المصروفات (مدين) / Expenditure", "Expenditure (Dr.)")
            Dim incHeader As String = If(isArabic, "الإيرادات (دائن) / Income", "Income (Cr.)")
            Dim cashLbl As String = If(isArabic, "نقداً", "Cash")
            Dim cardLbl As String = If(isArabic, "شبكة / بنك", "Card / Bank")
            Dim creditLbl As String = If(isArabic, "آجل", "Credit")
            Dim totalLbl As String = If(isArabic, "الإجمالي", "Total")

            ' These colour pairs are applied only to header cells. Data rows are coloured later by
            ' StyleRow.
            Dim expColor As Color = Color.FromArgb(254, 242, 242)
            Dim expFore As Color = Color.FromArgb(153, 27, 27)
            Dim incColor As Color = Color.FromArgb(240, 253, 244)
            Dim incFore As Color = Color.FromArgb(22, 101, 52)

            ' ---- Expenditure side ----
            Dim colExpName As New DataGridViewTextBoxColumn With {
                .Name = "col_exp_particulars",
                .HeaderText = expHeader,
                .FillWeight = 160,
                .MinimumWidth = 140
            }
            colExpName.HeaderCell.Style.BackColor = expColor
            colExpName.HeaderCell.Style.ForeColor = expFore
            colExpName.HeaderCell.Style.Font = New Font("Segoe UI", 9, FontStyle.Bold)
            colExpName.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            ' Both particulars columns get horizontal padding in the header and the cells, so
            ' left-aligned text does not touch the cell border. The numeric columns are centred
            ' and have no padding.
            colExpName.HeaderCell.Style.Padding = New Padding(8, 0, 8, 0)
            colExpName.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            colExpName.DefaultCellStyle.Padding = New Padding(8, 0, 8, 0)
            records_Gridview.Columns.Add(colExpName)

            Dim colExpCash As New DataGridViewTextBoxColumn With {
                .Name = "col_exp_cash",
                .HeaderText = cashLbl,
                .FillWeight = 60,
                .MinimumWidth = 55
            }
            colExpCash.HeaderCell.Style.BackColor = expColor
            colExpCash.HeaderCell.Style.ForeColor = expFore
            colExpCash.HeaderCell.Style.Font = New Font("Segoe UI", 9, FontStyle.Bold)
            colExpCash.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            colExpCash.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            records_Gridview.Columns.Add(colExpCash)

            Dim colExpCard As New DataGridViewTextBoxColumn With {
                .Name = "col_exp_card",
                .HeaderText = cardLbl,
                .FillWeight = 60,
                .MinimumWidth = 55
            }
            colExpCard.HeaderCell.Style.BackColor = expColor
            colExpCard.HeaderCell.Style.ForeColor = expFore
            colExpCard.HeaderCell.Style.Font = New Font("Segoe UI", 9, FontStyle.Bold)
            colExpCard.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            colExpCard.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            records_Gridview.Columns.Add(colExpCard)

            Dim colExpCredit As New DataGridViewTextBoxColumn With {
                .Name = "col_exp_credit",
                .HeaderText = creditLbl,
                .FillWeight = 60,
                .MinimumWidth = 55
            }
            colExpCredit.HeaderCell.Style.BackColor = expColor
            colExpCredit.HeaderCell.Style.ForeColor = expFore
            colExpCredit.HeaderCell.Style.Font = New Font("Segoe UI", 9, FontStyle.Bold)
            colExpCredit.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            colExpCredit.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            records_Gridview.Columns.Add(colExpCredit)

            Dim colExpTotal As New DataGridViewTextBoxColumn With {
                .Name = "col_exp_total",
                .HeaderText = totalLbl,
                .FillWeight = 75,
                .MinimumWidth = 65
            }
            colExpTotal.HeaderCell.Style.BackColor = expColor
            colExpTotal.HeaderCell.Style.ForeColor = expFore
            colExpTotal.HeaderCell.Style.Font = New Font("Segoe UI", 9, FontStyle.Bold)
            colExpTotal.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            colExpTotal.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            records_Gridview.Columns.Add(colExpTotal)

            ' ---- Income side ----
            Dim colIncName As New DataGridViewTextBoxColumn With {
                .Name = "col_inc_particulars",
                .HeaderText = incHeader,
                .FillWeight = 160,
                .MinimumWidth = 140
            }
            colIncName.HeaderCell.Style.BackColor = incColor
            colIncName.HeaderCell.Style.ForeColor = incFore
            colIncName.HeaderCell.Style.Font = New Font("Segoe UI", 9, FontStyle.Bold)
            colIncName.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            colIncName.HeaderCell.Style.Padding = New Padding(8, 0, 8, 0)
            colIncName.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            colIncName.DefaultCellStyle.Padding = New Padding(8, 0, 8, 0)
            records_Gridview.Columns.Add(colIncName)

            Dim colIncCash As New DataGridViewTextBoxColumn With {
                .Name = "col_inc_cash",
                .HeaderText = cashLbl,
                .FillWeight = 60,
                .MinimumWidth = 55
            }
            colIncCash.HeaderCell.Style.BackColor = incColor
            colIncCash.HeaderCell.Style.ForeColor = incFore
            colIncCash.HeaderCell.Style.Font = New Font("Segoe UI", 9, FontStyle.Bold)
            colIncCash.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            colIncCash.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            records_Gridview.Columns.Add(colIncCash)

            Dim colIncCard As New DataGridViewTextBoxColumn With {
                .Name = "col_inc_card",
                .HeaderText = cardLbl,
                .FillWeight = 60,
                .MinimumWidth = 55
            }
            colIncCard.HeaderCell.Style.BackColor = incColor
            colIncCard.HeaderCell.Style.ForeColor = incFore
            colIncCard.HeaderCell.Style.Font = New Font("Segoe UI", 9, FontStyle.Bold)
            colIncCard.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            colIncCard.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            records_Gridview.Columns.Add(colIncCard)

            Dim colIncCredit As New DataGridViewTextBoxColumn With {
                .Name = "col_inc_credit",
                .HeaderText = creditLbl,
                .FillWeight = 60,
                .MinimumWidth = 55
            }
            colIncCredit.HeaderCell.Style.BackColor = incColor
            colIncCredit.HeaderCell.Style.ForeColor = incFore
            colIncCredit.HeaderCell.Style.Font = New Font("Segoe UI", 9, FontStyle.Bold)
            colIncCredit.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            colIncCredit.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            records_Gridview.Columns.Add(colIncCredit)

            Dim colIncTotal As New DataGridViewTextBoxColumn With {
                .Name = "col_inc_total",
                .HeaderText = totalLbl,
                .FillWeight = 75,
                .MinimumWidth = 65
            }
            colIncTotal.HeaderCell.Style.BackColor = incColor
            colIncTotal.HeaderCell.Style.ForeColor = incFore
            colIncTotal.HeaderCell.Style.Font = New Font("Segoe UI", 9, FontStyle.Bold)
            colIncTotal.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            colIncTotal.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            records_Gridview.Columns.Add(colIncTotal)

            ' Hidden column for row type
            Dim colRowType As New DataGridViewTextBoxColumn With {
                .Name = "col_row_type",
                .HeaderText = "RowType",
                .Visible = False
            }
            ' Carries each row's row_type value alongside its visible cells. StyleRow receives the
            ' same value directly from PopulateGrid rather than reading this column.
            records_Gridview.Columns.Add(colRowType)
        Catch ex As Exception
            ' Ignore
        End Try
    End Sub

    ' Paints a vertical divider line between Expenditure and Income column groups
    Private Sub records_Gridview_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles records_Gridview.CellPainting
        ' The divider is drawn only on the expenditure Total column, the last column of the
        ' expenditure group. RowIndex >= -1 includes the header row (-1) as well as every data
        ' row. The cell is first painted normally, then a 2-pixel line is drawn over it. Handled
        ' is set so the grid does not repaint the cell over the line.
        Try
            If records_Gridview.Columns.Contains("col_exp_total") AndAlso e.ColumnIndex = records_Gridview.Columns("col_exp_total").Index Then
                If e.RowIndex >= -1 Then
                    e.Paint(e.ClipBounds, DataGridViewPaintParts.All)
                    Using pen As New Pen(Color.FromArgb(148, 163, 184), 2.0F)
                        ' Either a right-to-left grid or Arabic language puts the line on the
                        ' cell's left edge, because the expenditure group then sits on the right
                        ' side of the screen.
                        Dim xPos As Integer = If(records_Gridview.RightToLeft = RightToLeft.Yes OrElse language = "AR",
                                                 e.CellBounds.Left + 1,
                                                 e.CellBounds.Right - 1)
                        e.Graphics.DrawLine(pen, xPos, e.CellBounds.Top, xPos, e.CellBounds.Bottom)
                    End Using
                    e.Handled = True
                End If
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' The flow is: validate the dates, make sure the procedure has its current shape, build the
    ''' parameters, fetch the table, retry once after recreating the procedure if no columns came
    ''' back, then fill the grid. The cursor is reset in Finally even when loading fails, and errors
    ''' are shown as a message rather than thrown.
    ''' </summary>
    Public Sub LoadReportData()
        Try
            ' Validate date range: From Date must not be later than To Date
            If fromdate.Value.Date > todate.Value.Date Then
                Dim msg As String = If(language = "AR",
                    "تاريخ البداية لا يمكن أن يكون بعد تاريخ النهاية!",
                    "From Date cannot be later than To Date!")
                MessageBox.Show(msg, "Validation", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                fromdate.Focus()
                Exit Sub
            End If

            Me.Cursor = Cursors.WaitCursor

            ' Ensure SP exists
            EnsureStoredProcedureExists()

            ' cmd belongs to the shared obj, so its old parameters are removed before the
            ' stored-procedure call is set up.
            obj.cmd.Parameters.Clear()
            obj.cmd.CommandType = CommandType.StoredProcedure
            obj.cmd.CommandText = "sp_Income_and_Expenditure_Report"
            ' Dates are sent as yyyy-MM-dd text, which does not depend on the UI culture, and the
            ' time part is dropped.
            obj.cmd.Parameters.AddWithValue("@fromDate", fromdate.Value.ToString("yyyy-MM-dd"))
            obj.cmd.Parameters.AddWithValue("@toDate", todate.Value.ToString("yyyy-MM-dd"))

            ' Always pass company and branch from form state
            If String.IsNullOrEmpty(CompanyId) Then InitializeSharedData()
            ' For example, CompanyId "12" sends @company 12. An empty, "0" or non-numeric
            ' CompanyId leaves cParamI at 0, which sends NULL.
            Dim cParamI As Integer = 0
            Integer.TryParse(CompanyId, cParamI)
            If cParamI > 0 Then
                obj.cmd.Parameters.AddWithValue("@company", cParamI)
            Else
                obj.cmd.Parameters.AddWithValue("@company", DBNull.Value)
            End If

            ' The branch is parsed only when DataSharing is "No". Otherwise bParamI stays 0, so
            ' DataSharing "Yes" with BranchId "3" still sends a NULL @branch.
            Dim bParamI As Integer = 0
            If DataSharing = "No" Then Integer.TryParse(BranchId, bParamI)
            If bParamI > 0 Then
                obj.cmd.Parameters.AddWithValue("@branch", bParamI)
            Else
                obj.cmd.Parameters.AddWithValue("@branch", DBNull.Value)
            End If
            If FinancialYearId > 0 Then
                obj.cmd.Parameters.AddWithValue("@financialYear", FinancialYearId)
            Else
                obj.cmd.Parameters.AddWithValue("@financialYear", DBNull.Value)
            End If

            ' The filled table is kept in dtReport so the grid can reuse it.
            dtReport = obj.gettablestore("sp_Income_and_Expenditure_Report")

            ' Fallback: if SP returns no columns (e.g. was OK before but structure changed), update and retry
            If dtReport Is Nothing OrElse dtReport.Columns.Count = 0 Then
                Dim sp As New UpdateClass9StoreProceedures()
                sp.sp_Income_and_Expenditure_Report()
                ' Rebuild command and retry
                obj.cmd.Parameters.Clear()
                obj.cmd.CommandType = CommandType.StoredProcedure
                obj.cmd.CommandText = "sp_Income_and_Expenditure_Report"
                obj.cmd.Parameters.AddWithValue("@fromDate", fromdate.Value.ToString("yyyy-MM-dd"))
                obj.cmd.Parameters.AddWithValue("@toDate", todate.Value.ToString("yyyy-MM-dd"))
                ' CType to Object gives both branches of If a common type, so an integer or
                ' DBNull.Value can be passed as the parameter value.
                obj.cmd.Parameters.AddWithValue("@company", If(cParamI > 0, CType(cParamI, Object), DBNull.Value))
                obj.cmd.Parameters.AddWithValue("@branch", If(bParamI > 0, CType(bParamI, Object), DBNull.Value))
                obj.cmd.Parameters.AddWithValue("@financialYear", If(FinancialYearId > 0, CType(FinancialYearId, Object), DBNull.Value))
                dtReport = obj.gettablestore("sp_Income_and_Expenditure_Report")
            End If

            PopulateGrid(dtReport)

        Catch ex As Exception
            MessageBox.Show("Error loading Income & Expenditure statement: " & ex.Message,
                "Report Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Rows are cleared first, so a null or empty table leaves an empty grid. Each DataRow becomes
    ''' exactly one grid row, in the procedure's order.
    ''' </summary>
    Private Sub PopulateGrid(dt As DataTable)
        records_Gridview.Rows.Clear()

        If dt Is Nothing OrElse dt.Rows.Count = 0 Then Return

        Dim isArabic As Boolean = (language = "AR")
        ' SuspendLayout and ResumeLayout wrap the bulk add. ClearSelection at the end leaves no
        ' row highlighted.
        records_Gridview.SuspendLayout()

        For Each dr As DataRow In dt.Rows
            ' The row_type column must exist. Reading a missing column throws ArgumentException,
            ' which is caught and shown by LoadReportData.
            Dim rowType As String = If(dr("row_type") IsNot DBNull.Value, dr("row_type").ToString(), "")
            Dim expName As String = ""
            ' The Arabic name is used only when the language is AR, the column exists and its text
            ' is not blank. For example, an AR user with exp_particulars_ar "   " gets
            ' exp_particulars instead. A missing English column gives "".
            If isArabic AndAlso dr.Table.Columns.Contains("exp_particulars_ar") AndAlso
               dr("exp_particulars_ar") IsNot DBNull.Value AndAlso
               Not String.IsNullOrWhiteSpace(dr("exp_particulars_ar").ToString()) Then
                expName = dr("exp_particulars_ar").ToString()
            ElseIf dr.Table.Columns.Contains("exp_particulars") AndAlso
                   Not dr("exp_particulars") Is DBNull.Value Then
                expName = dr("exp_particulars").ToString()
            End If

            Dim incName As String = ""
            If isArabic AndAlso dr.Table.Columns.Contains("inc_particulars_ar") AndAlso
               dr("inc_particulars_ar") IsNot DBNull.Value AndAlso
               Not String.IsNullOrWhiteSpace(dr("inc_particulars_ar").ToString()) Then
                incName = dr("inc_particulars_ar").ToString()
            ElseIf dr.Table.Columns.Contains("inc_particulars") AndAlso
                   Not dr("inc_particulars") Is DBNull.Value Then
                incName = dr("inc_particulars").ToString()
            End If

            ' Expenditure values (use display field or fall back to raw numeric)
            Dim expCash As String = GetDisplayVal(dr, "exp_display_cash", "exp_cash")
            Dim expCard As String = GetDisplayVal(dr, "exp_display_card", "exp_card")
            Dim expCreditV As String = GetDisplayVal(dr, "exp_display_credit", "exp_credit")
            Dim expTotal As String = GetDisplayVal(dr, "exp_display_total", "exp_total")

            ' Income values
            Dim incCash As String = GetDisplayVal(dr, "inc_display_cash", "inc_cash")
            Dim incCard As String = GetDisplayVal(dr, "inc_display_card", "inc_card")
            Dim incCreditV As String = GetDisplayVal(dr, "inc_display_credit", "inc_credit")
            Dim incTotal As String = GetDisplayVal(dr, "inc_display_total", "inc_total")

            ' The arguments are positional and must follow the column order built in
            ' SetupGridView, with rowType last for the hidden column.
            Dim idx As Integer = records_Gridview.Rows.Add(
                expName, expCash, expCard, expCreditV, expTotal,
                incName, incCash, incCard, incCreditV, incTotal,
                rowType)

            StyleRow(records_Gridview.Rows(idx), rowType, dr)
        Next

        records_Gridview.ResumeLayout()
        records_Gridview.ClearSelection()
    End Sub

    ''' <summary>
    ''' A non-null display column is returned as is, even when it is empty. Otherwise the numeric
    ''' column is formatted with N2 in the current culture: 0 gives "", -1234.5 gives "(1,234.50)",
    ''' and 1234.5 gives "1,234.50". A missing or unparsable value gives "".
    ''' </summary>
    Private Function GetDisplayVal(ByVal dr As DataRow, ByVal displayColName As String, ByVal numericColName As String) As String
        If dr.Table.Columns.Contains(displayColName) AndAlso Not dr(displayColName) Is DBNull.Value Then
            Return dr(displayColName).ToString()
        End If
        If dr.Table.Columns.Contains(numericColName) AndAlso Not dr(numericColName) Is DBNull.Value Then
            Dim val As Decimal = 0
            If Decimal.TryParse(dr(numericColName).ToString(), val) Then
                If val = 0 Then Return ""
                If val < 0 Then Return "(" & Math.Abs(val).ToString("N2") & ")"
                Return val.ToString("N2")
            End If
        End If
        Return ""
    End Function

    ''' <summary>
    ''' The row type is compared upper-cased, so "net" and "NET" are styled alike. Each case sets a
    ''' new font and colours. Unknown or empty types fall to Case Else and get the regular font.
    ''' </summary>
    Private Sub StyleRow(ByVal row As DataGridViewRow, ByVal rowType As String, ByVal dr As DataRow)
        Select Case rowType.ToUpper()
            Case "NET"
                row.DefaultCellStyle.Font = New Font(records_Gridview.Font.FontFamily, 9, FontStyle.Bold)
                row.DefaultCellStyle.BackColor = Color.FromArgb(241, 245, 249)
                row.DefaultCellStyle.ForeColor = Color.FromArgb(15, 23, 42)

            Case "RETURNS"
                row.DefaultCellStyle.Font = New Font(records_Gridview.Font.FontFamily, 8.5F, FontStyle.Italic)
                row.DefaultCellStyle.ForeColor = Color.FromArgb(100, 116, 139)

            Case "TOTAL_EXP" ' Expenditure total
                row.DefaultCellStyle.Font = New Font(records_Gridview.Font.FontFamily, 9, FontStyle.Bold)
                row.DefaultCellStyle.BackColor = Color.FromArgb(254, 243, 199)
                row.DefaultCellStyle.ForeColor = Color.FromArgb(146, 64, 14)

            ' The colour follows the sign of the raw exp_total value, not the display text. A
            ' missing or unparsable value leaves val at 0, which takes the first colour pair, the
            ' same as a positive amount.
            Case "SURPLUS" ' Surplus/Deficit
                Dim val As Decimal = 0
                If dr.Table.Columns.Contains("exp_total") AndAlso Not dr("exp_total") Is DBNull.Value Then
                    Decimal.TryParse(dr("exp_total").ToString(), val)
                End If
                row.DefaultCellStyle.Font = New Font(records_Gridview.Font.FontFamily, 9, FontStyle.Bold)
                If val >= 0 Then
                    row.DefaultCellStyle.BackColor = Color.FromArgb(220, 252, 231)
                    row.DefaultCellStyle.ForeColor = Color.FromArgb(20, 83, 45)
                Else
                    row.DefaultCellStyle.BackColor = Color.FromArgb(254, 226, 226)
                    row.DefaultCellStyle.ForeColor = Color.FromArgb(153, 27, 27)
                End If

            Case "TAX" ' Tax
                row.DefaultCellStyle.Font = New Font(records_Gridview.Font.FontFamily, 8.5F, FontStyle.Italic)
                row.DefaultCellStyle.ForeColor = Color.FromArgb(100, 116, 139)

            Case "NET_PROFIT" ' Net Profit
                row.DefaultCellStyle.Font = New Font(records_Gridview.Font.FontFamily, 9.5F, FontStyle.Bold)
                row.DefaultCellStyle.BackColor = Color.FromArgb(254, 249, 195)
                row.DefaultCellStyle.ForeColor = Color.FromArgb(133, 77, 14)

            Case "TOTAL" ' Grand total
                row.DefaultCellStyle.Font = New Font(records_Gridview.Font.FontFamily, 10, FontStyle.Bold)
                row.DefaultCellStyle.BackColor = Color.FromArgb(226, 232, 240)
                row.DefaultCellStyle.ForeColor = Color.Black

            Case Else
                row.DefaultCellStyle.Font = New Font(records_Gridview.Font.FontFamily, 9, FontStyle.Regular)
                row.DefaultCellStyle.ForeColor = Color.FromArgb(30, 41, 59)
        End Select
    End Sub

    Private Sub EnsureStoredProcedureExists()
        Try
            Dim sql As String = "SELECT OBJECT_DEFINITION(OBJECT_ID(N'[dbo].[sp_Income_and_Expenditure_Report]')) AS def"
            Dim dt As DataTable = obj.gettable(sql)
            If dt Is Nothing OrElse dt.Rows.Count = 0 OrElse IsDBNull(dt.Rows(0)("def")) OrElse
               dt.Rows(0)("def").ToString().IndexOf("@financialYear", StringComparison.OrdinalIgnoreCase) < 0 Then
                Dim spClass As New UpdateClass9StoreProceedures()
                spClass.sp_Income_and_Expenditure_Report()
                spClass.sp_Income_and_Expenditure_Report_Summary()
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Preview only reloads the grid; printing goes through reportshow.
    ''' </summary>
    Private Sub Peview_btn_Click(sender As Object, e As EventArgs) Handles Peview_btn.Click
        LoadReportData()
    End Sub

    Private Sub Print_btn_Click(sender As Object, e As EventArgs) Handles Print_btn.Click
        reportshow()
    End Sub

    ''' <summary>
    ''' Enter reloads only when the grid does not have focus, so pressing Enter inside the grid does
    ''' not start a new query.
    ''' </summary>
    Private Sub Income_and_Expenditure_Form_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        ElseIf e.KeyCode = Keys.F5 OrElse (e.KeyCode = Keys.Enter AndAlso Not records_Gridview.Focused) Then
            LoadReportData()
        ElseIf e.Control AndAlso e.KeyCode = Keys.P Then
            reportshow()
        End If
    End Sub

    ''' <summary>
    ''' Uses the same date rule as LoadReportData, then picks the template by language, falling back
    ''' to the other language's file. If neither file exists, it shows the expected path and stops.
    ''' crp is handed to ClassCrystalReport.CloseUnlessShown on every exit after it is created,
    ''' including the missing-file exit. Only date validation exits with crp still Nothing.
    ''' </summary>
    Sub reportshow()
        Dim crp As ReportDocument = Nothing
        Try
            ' Validate date range: From Date must not be later than To Date
            If fromdate.Value.Date > todate.Value.Date Then
                Dim msg As String = If(language = "AR",
                    "تاريخ البداية لا يمكن أن يكون بعد تاريخ النهاية!",
                    "From Date cannot be later than To Date!")
                MessageBox.Show(msg, "Validation", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                fromdate.Focus()
                Exit Sub
            End If

            crp = New ReportDocument()
            Dim tempRpt As String = If(language = "AR", "Income_and_Expenditure_Report_ar.rpt", "Income_and_Expenditure_Report_en.rpt")
            Dim fullTempRpt As String = GetReportFilePath(tempRpt)
            If String.IsNullOrEmpty(fullTempRpt) OrElse Not File.Exists(fullTempRpt) Then
                Dim alt As String = If(language = "AR", "Income_and_Expenditure_Report_en.rpt", "Income_and_Expenditure_Report_ar.rpt")
                Dim altPath As String = GetReportFilePath(alt)
                If Not String.IsNullOrEmpty(altPath) AndAlso File.Exists(altPath) Then
                    fullTempRpt = altPath
                Else
                    Dim msg As String = If(language = "AR",
                        "ملف تقرير الإيرادات والمصروفات غير موجود في مجلد التقارير:" & vbCrLf &
                        Path.Combine(Application.StartupPath, "reports", tempRpt),
                        "Income and Expenditure report template not found in reports folder:" & vbCrLf &
                        Path.Combine(Application.StartupPath, "reports", tempRpt))
                    MessageBox.Show(msg, "Report File Missing", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
            End If
            ' The template is loaded and given logon details before any parameter is set. Any
            ' report currently shown in the shared viewer is closed first.
            crp.Load(fullTempRpt)
            ClassCrystalReport.ApplyReportLogon(crp)
            ClassCrystalReport.CloseShownReport(report.CrystalReportViewer1)
            ' The financial year is re-read here, so printing uses the current shared value even
            ' if it changed after the grid was loaded.
            FinancialYearId = CInt(Val(Class_sharedData.financialYear))
            Dim fromDateStr As String = fromdate.Value.ToString("yyyy-MM-dd")
            Dim toDateStr As String = todate.Value.ToString("yyyy-MM-dd")
            If String.IsNullOrEmpty(CompanyId) Then InitializeSharedData()
            ' Unlike LoadReportData, no NULLs are sent here: Val gives 0 for missing ids, and 0 is
            ' passed as the value. For example, when DataSharing is not "No", @branch is 0.
            Dim companyInt As Integer = CInt(Val(CompanyId))
            Dim branchInt As Integer = If(DataSharing = "No", CInt(Val(BranchId)), 0)
            ' Each parameter is set only if the template defines it. The last two pass the
            ' pickers' displayed text, formatted by ApplyDateFormat, for use as heading values.
            SetReportParamIfExists(crp, "@fromDate", fromDateStr)
            SetReportParamIfExists(crp, "@toDate", toDateStr)
            SetReportParamIfExists(crp, "@company", companyInt)
            SetReportParamIfExists(crp, "@branch", branchInt)
            SetReportParamIfExists(crp, "@financialYear", FinancialYearId)
            SetReportParamIfExists(crp, "from_date", fromdate.Text)
            SetReportParamIfExists(crp, "to_date", todate.Text)
            ' The selection formula is cleared so no earlier filter applies. The document is then
            ' assigned, and the viewer form is shown and brought to the front.
            report.CrystalReportViewer1.SelectionFormula = ""
            report.CrystalReportViewer1.RefreshReport()
            report.CrystalReportViewer1.ReportSource = crp
            report.CrystalReportViewer1.Visible = True
            report.CrystalReportViewer1.EnableDrillDown = False
            report.Show()
            report.BringToFront()
        Catch ex As Exception
            MessageBox.Show("Error opening Income & Expenditure report: " & ex.Message,
                "Report Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ClassCrystalReport.CloseUnlessShown(report.CrystalReportViewer1, crp)
        End Try
    End Sub

    ''' <summary>
    ''' Searches StartupPath\reports, then the AppDomain base directory's reports folder, then a
    ''' reports folder two levels above StartupPath. When none exists, it still returns the first
    ''' path, so callers must check File.Exists, as reportshow does.
    ''' </summary>
    Private Function GetReportFilePath(ByVal rptFileName As String) As String
        Dim full As String = Path.Combine(Application.StartupPath, "reports", rptFileName)
        If File.Exists(full) Then Return full
        Dim modelBase As String = AppDomain.CurrentDomain.BaseDirectory
        Dim fromModel As String = Path.Combine(modelBase, "reports", rptFileName)
        If File.Exists(fromModel) Then Return fromModel
        Dim projectReports As String = Path.GetFullPath(Path.Combine(Application.StartupPath, "..", "..", "reports", rptFileName))
        If File.Exists(projectReports) Then Return projectReports
        Return full
    End Function

    Private Sub SetReportParamIfExists(ByVal doc As ReportDocument, ByVal paramName As String, ByVal val As Object)
        Try
            If doc Is Nothing OrElse doc.DataDefinition Is Nothing OrElse doc.DataDefinition.ParameterFields Is Nothing Then Exit Sub
            Dim pName As String = paramName.TrimStart("@"c)
            For Each f As ParameterFieldDefinition In CType(doc.DataDefinition.ParameterFields, SCRCollection)
                Dim candidate As String = f.ParameterFieldName.TrimStart("@"c)
                If String.Equals(candidate, pName, StringComparison.OrdinalIgnoreCase) Then
                    Try
                        If ((f.ParameterValueKind = ParameterValueKind.DateParameter OrElse f.ParameterValueKind = ParameterValueKind.DateTimeParameter) AndAlso TypeOf val Is String) Then
                            Dim dt As Date
                            If Date.TryParse(CStr(val), dt) Then
                                doc.SetParameterValue(f.ParameterFieldName, dt)
                                Exit Sub
                            End If
                        End If
                        doc.SetParameterValue(f.ParameterFieldName, If(val Is Nothing, "", val))
                    Catch
                    End Try
                    Exit Sub
                End If
            Next
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Closes the form, the same as pressing Escape.
    ''' </summary>
    Private Sub exitBtn_Click(sender As Object, e As EventArgs) Handles exitBtn.Click
        Me.Close()
    End Sub
End Class
