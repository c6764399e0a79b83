' Builds a cash flow report form that reads a stored procedure into a grid and can also print it
' through a Crystal Reports template. On load it copies session values from Class_sharedData,
' styles the buttons and grid, and runs the first query for today's date. LoadCashFlowData checks
' the dates and makes sure the stored procedure carries the expected parameters. It then calls
' GetCashFlowData and hands the table to PopulateGrid, which adds section headers, spacers and
' data rows and styles each one through StyleReportRow. The query methods share the obj command
' object, so each one clears and refills its parameters before running. The shared
' cashFlowLoadError field carries a query failure back to the loader.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Public Class CashFlowReport

    ''' <summary>
    ''' Shared data-access object. Its cmd is reused by every query in this form, so each caller
    ''' must reset CommandType, CommandText and Parameters before using it.
    ''' </summary>
    Dim obj As New Class1
    Dim UserId As String
    Dim UserName As String
    ''' <summary>
    ''' Kept upper-case by InitializeSharedData, so every language test below compares against "AR"
    ''' exactly; anything else falls to the English text.
    ''' </summary>
    Dim language As String = "EN"
    Dim MainFormShared As Form
    Dim CompanyId As String
    Dim BranchId As String
    Dim FinancialYearId As Integer = 0
    ''' <summary>
    ''' Used only as an optional suffix on the window and header titles in ApplyThemes; when it is
    ''' empty no FY text is added.
    ''' </summary>
    Dim FyLabel As String = ""
    ''' <summary>
    ''' Set by GetCashFlowData when its query throws and cleared at the start of each call.
    ''' LoadCashFlowData reads it to report a failure that the query method swallowed.
    ''' </summary>
    Dim cashFlowLoadError As Exception = Nothing

    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    ''' <summary>
    ''' Fills this form's session fields the first time it is called before Load has run, then
    ''' defers wholly to Class_db_selection. The returned filter therefore does not depend on the
    ''' fields set here.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        If String.IsNullOrEmpty(CompanyId) Then
            InitializeSharedData()
        End If
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    Private Sub InitializeSharedData()
        UserId = Class_sharedData.UserId
        UserName = Class_sharedData.Username
        ' A null or empty language becomes "EN". Otherwise the value is upper-cased, so "ar" from
        ' the session still selects the Arabic texts.
        language = If(String.IsNullOrEmpty(Class_sharedData.Language), "EN", Class_sharedData.Language.ToUpper())
        MainFormShared = Class_sharedData.MainForm
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
    End Sub

    Private Sub CashFlowReport_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Must run first: ApplyThemes, SetupGridView and the query all read language,
            ' CompanyId and BranchId, which are filled here.
            InitializeSharedData()

            Try
                ' DoubleBuffered is a non-public Control property, so it is reached by reflection
                ' to cut grid flicker while many rows are added. Any failure here is ignored
                ' because it only affects drawing.
                Dim doubleBufferPropertyInfo As Object = GetType(Control).GetProperty("DoubleBuffered", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                If doubleBufferPropertyInfo IsNot Nothing Then
                    doubleBufferPropertyInfo.SetValue(records_Gridview, True, Nothing)
                End If
            Catch
            End Try

            ClassFormControls.ApplyDateFormat(fromdate, "date")
            ClassFormControls.ApplyDateFormat(todate, "date")
            ' Called before any query is run; Load's outer catch shows a message if it throws, and
            ' the rest of the setup is then skipped.
            ClassFinancialYearClosing.EnsureSchema()

            ' Val reads the leading number of the shared value and ignores trailing text, so
            ' "2024x" gives 2024. A blank or non-numeric value gives 0, which means no financial
            ' year filter.
            FinancialYearId = CInt(Val(Class_sharedData.financialYear))
            ' Both pickers are widened to the full range DateTimePicker allows, so any stored date
            ' limits are removed before setting them to today.
            fromdate.MinDate = DateTimePicker.MinimumDateTime
            fromdate.MaxDate = DateTimePicker.MaximumDateTime
            todate.MinDate = DateTimePicker.MinimumDateTime
            todate.MaxDate = DateTimePicker.MaximumDateTime
            fromdate.Value = Today
            todate.Value = Today

            ApplyThemes()
            ' The grid columns must exist before LoadCashFlowData. PopulateGrid adds rows by
            ' column position, and StyleReportRow addresses the col_particulars cell by name.
            SetupGridView()
            ' Lets the form see Escape, F5, Enter and Ctrl+P in its KeyDown handler before the
            ' focused control handles them.
            Me.KeyPreview = True
            LoadCashFlowData()

        Catch ex As Exception
            MessageBox.Show("Error initializing Cash Flow form: " & ex.Message, "Initialization Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub CashFlowReport_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        ElseIf e.KeyCode = Keys.F5 OrElse (e.KeyCode = Keys.Enter AndAlso Not records_Gridview.Focused) Then
            LoadCashFlowData()
        ElseIf e.Control AndAlso e.KeyCode = Keys.P Then
            ' Ctrl+P goes straight to reportshow and skips the From/To order check that
            ' PrintBtn_Click makes first.
            reportshow()
        End If
    End Sub


    Private Sub exitBtn_Click(sender As Object, e As EventArgs) Handles exitBtn.Click
        Me.Close()
    End Sub

    Private Sub Peview_btn_Click(sender As Object, e As EventArgs) Handles Peview_btn.Click
        LoadCashFlowData()
    End Sub

    Private Sub PrintBtn_Click(sender As Object, e As EventArgs) Handles PrintBtn.Click
        ' The report path does not check the dates itself, so the From-after-To case is stopped
        ' here before reportshow runs.
        If fromdate.Value.Date > todate.Value.Date Then
            Dim msg As String = If(language = "AR", "تاريخ البداية لا يمكن أن يكون بعد تاريخ النهاية!", "From Date cannot be later than To Date!")
            MessageBox.Show(msg, "Validation", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            fromdate.Focus()
            Return
        End If
        reportshow()
    End Sub

    Private Sub ApplyThemes()
        Try
            ClassThemeManager.StyleReportFormGunaButtons(Peview_btn, "display")
            ClassThemeManager.StyleGunaButton(PrintBtn, "print")
            ClassThemeManager.StyleReportFormGunaButtons(exitBtn, "exit")
            ClassThemeManager.StyleReportForm(Me, Filter_header)
            ' Builds both title suffixes up front; with an empty FyLabel both are empty, and the
            ' titles are just the report name.
            Dim dynamicFyLabel As String = If(String.IsNullOrEmpty(FyLabel), "", $" (FY: {FyLabel})")
            Dim dynamicFyLabelAr As String = If(String.IsNullOrEmpty(FyLabel), "", $" (السنة المالية: {FyLabel})")
            If language = "AR" Then
                Me.Text = "تقرير التدفق النقدي" & dynamicFyLabelAr
                Filter_header.Text = "تقرير التدفق النقدي" & dynamicFyLabelAr
                FromdateLabel.Text = "من تاريخ"
                todateLabel.Text = "إلى تاريخ"
                Peview_btn.Text = "عرض"
                PrintBtn.Text = "طباعة"
                exitBtn.Text = "خروج"
            Else
                Me.Text = "Cash Flow Report" & dynamicFyLabel
                Filter_header.Text = "Cash Flow Report" & dynamicFyLabel
                FromdateLabel.Text = "From"
                todateLabel.Text = "To"
                Peview_btn.Text = "Preview"
                PrintBtn.Text = "Print"
                exitBtn.Text = "Exit"
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub SetupGridView()
        Try
            ' Clears the columns first so that calling this again rebuilds the same eight columns
            ' rather than adding more.
            records_Gridview.Columns.Clear()

            records_Gridview.AutoGenerateColumns = False
            records_Gridview.AllowUserToAddRows = False
            records_Gridview.AllowUserToDeleteRows = False
            records_Gridview.ReadOnly = True
            records_Gridview.MultiSelect = False
            records_Gridview.RowHeadersVisible = False
            records_Gridview.EnableHeadersVisualStyles = False
            records_Gridview.ColumnHeadersHeight = 38
            records_Gridview.RowTemplate.Height = 28


            ' With Fill mode, the FillWeight values below split the width in the ratio
            ' 230:85:85:85:95:110 among the six visible columns. MinimumWidth stops each column
            ' from shrinking below its floor.
            records_Gridview.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            records_Gridview.CellBorderStyle = DataGridViewCellBorderStyle.SingleHorizontal
            records_Gridview.GridColor = Color.FromArgb(226, 232, 240)
            records_Gridview.BackgroundColor = Color.White
            records_Gridview.SelectionMode = DataGridViewSelectionMode.FullRowSelect

            records_Gridview.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(30, 41, 59)
            records_Gridview.ColumnHeadersDefaultCellStyle.ForeColor = Color.White
            records_Gridview.ColumnHeadersDefaultCellStyle.Font = New Font("Segoe UI", 9.5F, FontStyle.Bold)
            records_Gridview.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            records_Gridview.DefaultCellStyle.Font = New Font("Segoe UI", 9.0F, FontStyle.Regular)
            records_Gridview.DefaultCellStyle.SelectionBackColor = Color.FromArgb(224, 242, 254)
            records_Gridview.DefaultCellStyle.SelectionForeColor = Color.FromArgb(15, 23, 42)

            Dim isAr As Boolean = (language = "AR")
            ' In Arabic the whole grid flips to right-to-left, so the Particulars column is shown
            ' on the right.
            records_Gridview.RightToLeft = If(isAr, System.Windows.Forms.RightToLeft.Yes, System.Windows.Forms.RightToLeft.No)

            Dim colParticulars As String = If(isAr, "البيان / Particulars", "Particulars")
            Dim colCash As String = If(isAr, "نقداً", "Cash in Hand")
            Dim colCard As String = If(isAr, "شبكة / بنك", "Card / Bank")
            Dim colCredit As String = If(isAr, "آجل", "Credit")
            Dim colTotal As String = If(isAr, "الإجمالي", "Total Amount")
            Dim colActual As String = If(isAr, "التدفق الفعلي (نقد+شبكة)", "Actual Cash Flow")

            Dim colParts As New DataGridViewTextBoxColumn With {
                .Name = "col_particulars",
                .HeaderText = colParticulars,
                .FillWeight = 230,
                .MinimumWidth = 180
            }
            colParts.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            colParts.HeaderCell.Style.Padding = New Padding(8, 0, 8, 0)
            colParts.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            colParts.DefaultCellStyle.Padding = New Padding(8, 0, 8, 0)
            records_Gridview.Columns.Add(colParts)

            Dim colCashCol As New DataGridViewTextBoxColumn With {
                .Name = "col_cash",
                .HeaderText = colCash,
                .FillWeight = 85,
                .MinimumWidth = 75
            }
            colCashCol.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            colCashCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            records_Gridview.Columns.Add(colCashCol)

            Dim colCardCol As New DataGridViewTextBoxColumn With {
                .Name = "col_card",
                .HeaderText = colCard,
                .FillWeight = 85,
                .MinimumWidth = 75
            }
            colCardCol.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            colCardCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            records_Gridview.Columns.Add(colCardCol)

            Dim colCreditCol As New DataGridViewTextBoxColumn With {
                .Name = "col_credit",
                .HeaderText = colCredit,
                .FillWeight = 85,
                .MinimumWidth = 75
            }
            colCreditCol.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            colCreditCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            records_Gridview.Columns.Add(colCreditCol)

            Dim colTotalCol As New DataGridViewTextBoxColumn With {
                .Name = "col_total",
                .HeaderText = colTotal,
                .FillWeight = 95,
                .MinimumWidth = 85
            }
            colTotalCol.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            colTotalCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            records_Gridview.Columns.Add(colTotalCol)

            Dim colActualCol As New DataGridViewTextBoxColumn With {
                .Name = "col_actual",
                .HeaderText = colActual,
                .FillWeight = 110,
                .MinimumWidth = 95
            }
            colActualCol.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            colActualCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            records_Gridview.Columns.Add(colActualCol)

            ' Hidden column at position 7. Every Rows.Add call in PopulateGrid puts the row type
            ' here, so the order of values must match the order in which columns are added.
            Dim colRowType As New DataGridViewTextBoxColumn With {
                .Name = "col_row_type",
                .Visible = False
            }
            records_Gridview.Columns.Add(colRowType)

            ' Hidden column at position 8, holding the numeric section id passed last in each
            ' Rows.Add call; spacer rows store 0.
            Dim colSectionId As New DataGridViewTextBoxColumn With {
                .Name = "col_section_id",
                .Visible = False
            }
            records_Gridview.Columns.Add(colSectionId)

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from the stored procedure result. It reads optional columns by name and
    ''' falls back to blanks or defaults when a column is missing or null. Rows must arrive ordered
    ''' by section: a header is added each time the section id changes to a value of 2 or less.
    ''' Sections above 2 never get a header.
    ''' </summary>
    Private Sub PopulateGrid(dt As DataTable)
        records_Gridview.SuspendLayout()
        records_Gridview.Rows.Clear()

        ' An empty or missing table leaves the grid with no rows. The layout is still resumed so
        ' that the earlier SuspendLayout is balanced.
        If dt Is Nothing OrElse dt.Rows.Count = 0 Then
            records_Gridview.ResumeLayout()
            Return
        End If

        Dim isAr As Boolean = (language = "AR")
        Dim prevSectionId As Integer = 0

        For Each dr As DataRow In dt.Rows
            Dim sectionId As Integer = 0
            ' A missing, null or non-numeric section_id leaves sectionId at 0, which matches the
            ' initial prevSectionId. Such rows are therefore added with no header or spacer before
            ' them.
            If dr.Table.Columns.Contains("section_id") AndAlso dr("section_id") IsNot DBNull.Value Then
                Integer.TryParse(dr("section_id").ToString(), sectionId)
            End If

            ' Row type defaults to "DATA" and is upper-cased, so any unrecognised value falls into
            ' the ordinary-row branch of StyleReportRow.
            Dim rowType As String = If(dr.Table.Columns.Contains("row_type") AndAlso dr("row_type") IsNot DBNull.Value,
                                       dr("row_type").ToString().ToUpper(), "DATA")

            ' Trace for section ids 1,1,2,3: header 1, row, row, spacer, header 2, row, a 12-pixel
            ' spacer, row. A change back to 0 after section 1 would also pass this test, adding a
            ' spacer and a header built from that row.
            If sectionId <> prevSectionId AndAlso sectionId <= 2 Then
                ' No spacer before the first header, because prevSectionId is still 0 at that
                ' point.
                If prevSectionId > 0 Then
                    ' Spacer rows are styled here directly rather than through StyleReportRow,
                    ' though both use the same height and colours.
                    Dim spacerIdx = records_Gridview.Rows.Add("", "", "", "", "", "", "SPACER", 0)
                    With records_Gridview.Rows(spacerIdx)
                        .Height = 10
                        .DefaultCellStyle.BackColor = Color.FromArgb(248, 250, 252)
                        .DefaultCellStyle.SelectionBackColor = Color.FromArgb(248, 250, 252)
                    End With
                End If

                Dim secHeader As String = ""
                If isAr Then
                    ' Arabic prefers section_name_ar only when it is non-blank, then falls back to
                    ' section_name. English prefers section_name and falls back to
                    ' section_name_ar.
                    If dr.Table.Columns.Contains("section_name_ar") AndAlso dr("section_name_ar") IsNot DBNull.Value AndAlso Not String.IsNullOrWhiteSpace(dr("section_name_ar").ToString()) Then
                        secHeader = dr("section_name_ar").ToString()
                    ElseIf dr.Table.Columns.Contains("section_name") AndAlso dr("section_name") IsNot DBNull.Value Then
                        secHeader = dr("section_name").ToString()
                    End If
                Else
                    If dr.Table.Columns.Contains("section_name") AndAlso dr("section_name") IsNot DBNull.Value Then
                        secHeader = dr("section_name").ToString()
                    ElseIf dr.Table.Columns.Contains("section_name_ar") AndAlso dr("section_name_ar") IsNot DBNull.Value Then
                        secHeader = dr("section_name_ar").ToString()
                    End If
                End If

                Dim hdrIdx = records_Gridview.Rows.Add(secHeader, "", "", "", "", "", "SECTION_HEADER", sectionId)
                StyleReportRow(records_Gridview.Rows(hdrIdx), "SECTION_HEADER", sectionId, dr)

                prevSectionId = sectionId
            End If

            ' Section 3 gets no header, only one taller spacer the first time it appears. Setting
            ' prevSectionId to 3 keeps later section 3 rows from adding another spacer.
            If sectionId = 3 AndAlso prevSectionId <> 3 Then
                Dim reconSpacer = records_Gridview.Rows.Add("", "", "", "", "", "", "SPACER", 0)
                With records_Gridview.Rows(reconSpacer)
                    .Height = 12
                    .DefaultCellStyle.BackColor = Color.FromArgb(248, 250, 252)
                    .DefaultCellStyle.SelectionBackColor = Color.FromArgb(248, 250, 252)
                End With
                prevSectionId = 3
            End If

            Dim particulars As String = ""
            ' As with headers, Arabic text is used only when it is non-blank; otherwise the
            ' English particulars, or an empty string, are shown.
            If isAr AndAlso dr.Table.Columns.Contains("particulars_ar") AndAlso dr("particulars_ar") IsNot DBNull.Value AndAlso Not String.IsNullOrWhiteSpace(dr("particulars_ar").ToString()) Then
                particulars = dr("particulars_ar").ToString()
            ElseIf dr.Table.Columns.Contains("particulars") AndAlso dr("particulars") IsNot DBNull.Value Then
                particulars = dr("particulars").ToString()
            End If

            ' Each money cell prefers the procedure's preformatted display_* text and falls back
            ' to formatting the raw numeric column.
            Dim cashVal As String = GetDisplayVal(dr, "display_cash", "cash_in_hand")
            Dim cardVal As String = GetDisplayVal(dr, "display_card", "card_bank")
            Dim creditVal As String = GetDisplayVal(dr, "display_credit", "credit")
            Dim totalVal As String = GetDisplayVal(dr, "display_total", "total_amount")
            Dim actualVal As String = GetDisplayVal(dr, "display_actual", "actual_cash_flow")

            Dim rowIdx = records_Gridview.Rows.Add(particulars, cashVal, cardVal, creditVal, totalVal, actualVal, rowType, sectionId)
            StyleReportRow(records_Gridview.Rows(rowIdx), rowType, sectionId, dr)
        Next

        records_Gridview.ResumeLayout()
        ' Clears the default first-row highlight so that no row looks selected after a reload.
        records_Gridview.ClearSelection()
    End Sub

    ''' <summary>
    ''' Styles one grid row by its row type. Headers and totals use one colour set for section 1 and
    ''' another for every other section. NET rows are coloured by the sign of the raw
    ''' actual_cash_flow value, not by the text shown.
    ''' </summary>
    Private Sub StyleReportRow(row As DataGridViewRow, rowType As String, sectionId As Integer, dr As DataRow)
        Dim isAr As Boolean = (language = "AR")

        Select Case rowType.ToUpper()

            Case "SECTION_HEADER"
                row.Height = 30
                row.DefaultCellStyle.Font = New Font(records_Gridview.Font.FontFamily, 9.5F, FontStyle.Bold)
                If sectionId = 1 Then
                    row.DefaultCellStyle.BackColor = Color.FromArgb(239, 246, 255)
                    row.DefaultCellStyle.ForeColor = Color.FromArgb(30, 64, 175)
                    row.DefaultCellStyle.SelectionBackColor = Color.FromArgb(219, 234, 254)
                    row.DefaultCellStyle.SelectionForeColor = Color.FromArgb(30, 64, 175)
                Else
                    row.DefaultCellStyle.BackColor = Color.FromArgb(255, 241, 242)
                    row.DefaultCellStyle.ForeColor = Color.FromArgb(159, 18, 57)
                    row.DefaultCellStyle.SelectionBackColor = Color.FromArgb(254, 226, 226)
                    row.DefaultCellStyle.SelectionForeColor = Color.FromArgb(159, 18, 57)
                End If

            Case "TOTAL"
                row.Height = 29
                row.DefaultCellStyle.Font = New Font(records_Gridview.Font.FontFamily, 9.0F, FontStyle.Bold)
                If sectionId = 1 Then
                    row.DefaultCellStyle.BackColor = Color.FromArgb(236, 253, 245)
                    row.DefaultCellStyle.ForeColor = Color.FromArgb(6, 95, 70)
                    row.DefaultCellStyle.SelectionBackColor = Color.FromArgb(209, 250, 229)
                    row.DefaultCellStyle.SelectionForeColor = Color.FromArgb(6, 95, 70)
                Else
                    row.DefaultCellStyle.BackColor = Color.FromArgb(254, 242, 242)
                    row.DefaultCellStyle.ForeColor = Color.FromArgb(153, 27, 27)
                    row.DefaultCellStyle.SelectionBackColor = Color.FromArgb(254, 226, 226)
                    row.DefaultCellStyle.SelectionForeColor = Color.FromArgb(153, 27, 27)
                End If

            Case "NET"
                row.Height = 32
                row.DefaultCellStyle.Font = New Font(records_Gridview.Font.FontFamily, 10.0F, FontStyle.Bold)
                Dim actualFlow As Decimal = 0
                If dr.Table.Columns.Contains("actual_cash_flow") AndAlso dr("actual_cash_flow") IsNot DBNull.Value Then
                    Decimal.TryParse(dr("actual_cash_flow").ToString(), actualFlow)
                End If
                ' Zero counts as a non-negative flow and gets the same colours as a positive one.
                ' An unparseable or missing value also stays 0.
                If actualFlow >= 0 Then
                    row.DefaultCellStyle.BackColor = Color.FromArgb(220, 252, 231)
                    row.DefaultCellStyle.ForeColor = Color.FromArgb(20, 83, 45)
                    row.DefaultCellStyle.SelectionBackColor = Color.FromArgb(187, 247, 208)
                    row.DefaultCellStyle.SelectionForeColor = Color.FromArgb(20, 83, 45)
                Else
                    row.DefaultCellStyle.BackColor = Color.FromArgb(254, 226, 226)
                    row.DefaultCellStyle.ForeColor = Color.FromArgb(127, 29, 29)
                    row.DefaultCellStyle.SelectionBackColor = Color.FromArgb(254, 202, 202)
                    row.DefaultCellStyle.SelectionForeColor = Color.FromArgb(127, 29, 29)
                End If

            Case "SPACER"
                row.Height = 10
                row.DefaultCellStyle.BackColor = Color.FromArgb(248, 250, 252)
                row.DefaultCellStyle.SelectionBackColor = Color.FromArgb(248, 250, 252)

            Case Else
                row.Height = 27
                row.DefaultCellStyle.Font = New Font(records_Gridview.Font.FontFamily, 9.0F, FontStyle.Regular)
                row.DefaultCellStyle.ForeColor = Color.FromArgb(30, 41, 59)

                ' row.Index counts header and spacer rows too, so the striping alternates by grid
                ' position, not by data row.
                If row.Index Mod 2 = 1 Then
                    row.DefaultCellStyle.BackColor = Color.FromArgb(248, 250, 252)
                Else
                    row.DefaultCellStyle.BackColor = Color.White
                End If

                ' Indents data rows by 16 pixels on the reading-start side (left in English, right
                ' in Arabic) so they sit under their section header. A failed cell lookup is
                ' ignored.
                Try
                    If isAr Then
                        row.Cells("col_particulars").Style.Padding = New Padding(0, 0, 16, 0)
                    Else
                        row.Cells("col_particulars").Style.Padding = New Padding(16, 0, 0, 0)
                    End If
                Catch
                End Try

        End Select
    End Sub

    ''' <summary>
    ''' Returns the display column's text as-is when it is present and non-blank. Otherwise it
    ''' formats the numeric column with two decimals and shows negatives in parentheses: -1234.5
    ''' becomes "(1,234.50)" under a culture that groups with commas. A missing, null or unparseable
    ''' number gives "0.00".
    ''' </summary>
    Private Function GetDisplayVal(dr As DataRow, displayColName As String, numericColName As String) As String

        If dr.Table.Columns.Contains(displayColName) AndAlso dr(displayColName) IsNot DBNull.Value AndAlso
           Not String.IsNullOrWhiteSpace(dr(displayColName).ToString()) Then
            Return dr(displayColName).ToString()
        End If

        If dr.Table.Columns.Contains(numericColName) AndAlso dr(numericColName) IsNot DBNull.Value Then
            Dim num As Decimal = 0
            If Decimal.TryParse(dr(numericColName).ToString(), num) Then
                If num = 0 Then Return "0.00"
                If num < 0 Then Return "(" & Math.Abs(num).ToString("N2") & ")"
                Return num.ToString("N2")
            End If
        End If
        Return "0.00"
    End Function

    ''' <summary>
    ''' Public entry point used by Load, the Preview button and the F5/Enter keys. Every failure
    ''' ends in a message box, and the cursor is always restored in Finally.
    ''' </summary>
    Public Sub LoadCashFlowData()
        Try
            If fromdate.Value.Date > todate.Value.Date Then
                Dim msg As String = If(language = "AR", "تاريخ البداية لا يمكن أن يكون بعد تاريخ النهاية!", "From Date cannot be later than To Date!")
                MessageBox.Show(msg, "Validation", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                fromdate.Focus()
                Return
            End If

            Me.Cursor = Cursors.WaitCursor

            ' Runs before each query so the procedure's signature is checked (and rebuilt if
            ' needed) before GetCashFlowData relies on it.
            EnsureStoredProcedureExists()

            ' Val turns a blank or non-numeric session id into 0. GetCashFlowData then sends
            ' DBNull for that parameter instead of an id.
            Dim compIdVal As Integer = CInt(Val(CompanyId))
            Dim branchIdVal As Integer = CInt(Val(BranchId))

            Dim dt As DataTable = GetCashFlowData(
                fromDateVal:=fromdate.Value,
                toDateVal:=todate.Value,
                compId:=compIdVal,
                brId:=branchIdVal
            )

            ' A null table or one with no columns triggers one more sp_Cash_Flow_Report call on
            ' UpdateClass9StoreProceedures and a single retry. An empty table that still has
            ' columns is accepted as a valid result with no rows.
            If dt Is Nothing OrElse dt.Columns.Count = 0 Then
                Dim sp As New UpdateClass9StoreProceedures()
                sp.sp_Cash_Flow_Report()
                dt = GetCashFlowData(fromdate.Value, todate.Value, compIdVal, branchIdVal)
            End If

            PopulateGrid(dt)
            ' GetCashFlowData swallows its own exceptions. A query that failed both times shows up
            ' here as a null table with cashFlowLoadError set, and the grid is left empty.
            If dt Is Nothing AndAlso cashFlowLoadError IsNot Nothing Then
                MessageBox.Show("Error loading Cash Flow report: " & cashFlowLoadError.Message, "Report Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        Catch ex As Exception
            MessageBox.Show("Error loading Cash Flow report: " & ex.Message, "Report Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub EnsureStoredProcedureExists()
        Try
            Dim checkQuery As String = "SELECT OBJECT_DEFINITION(OBJECT_ID(N'[dbo].[sp_Cash_Flow_Report]')) AS def"
            Dim dt As DataTable = obj.gettable(checkQuery)
            If dt IsNot Nothing AndAlso dt.Rows.Count > 0 AndAlso Not IsDBNull(dt.Rows(0)("def")) Then
                Dim def As String = dt.Rows(0)("def").ToString()
                ' The matches are plain, case-insensitive substring searches over the whole
                ' definition, so the names only need to appear somewhere in its text.
                If def.IndexOf("@RawCashExpenses", StringComparison.OrdinalIgnoreCase) >= 0 AndAlso
                   def.IndexOf("@financialYear", StringComparison.OrdinalIgnoreCase) >= 0 Then
                    Return
                End If
            End If

            Dim sp As New UpdateClass9StoreProceedures()
            sp.sp_Cash_Flow_Report()
            sp.sp_Cash_Flow_Report_Summary()

        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Loads the language-matched .rpt template from the reports folder under the startup path and
    ''' applies logon through ClassCrystalReport. It then passes the current filters as parameters
    ''' and shows it in the shared report form's viewer. It does not use the grid's data.
    ''' </summary>
    Public Sub reportshow()
        Dim report As ReportDocument = Nothing
        Try
            report = New ReportDocument
            Dim crystalreportpath As String = ""

            If language = "AR" Then
                crystalreportpath = IO.Path.Combine(Application.StartupPath, "reports", "cashFlow_ar.rpt")
            Else
                crystalreportpath = IO.Path.Combine(Application.StartupPath, "reports", "cashFlow_en.rpt")
            End If

            ' Fallback order when the preferred file is missing: English template, then Arabic.
            ' Example: Arabic UI with only cashFlow_en.rpt present prints the English layout. If
            ' neither exists, the message names the preferred path and the document is disposed
            ' before returning.
            If Not IO.File.Exists(crystalreportpath) Then
                Dim enPath As String = IO.Path.Combine(Application.StartupPath, "reports", "cashFlow_en.rpt")
                Dim arPath As String = IO.Path.Combine(Application.StartupPath, "reports", "cashFlow_ar.rpt")
                If IO.File.Exists(enPath) Then
                    crystalreportpath = enPath
                ElseIf IO.File.Exists(arPath) Then
                    crystalreportpath = arPath
                Else
                    Dim msg As String = If(language = "AR",
                                           "ملف تقرير التدفق النقدي غير موجود في: " & crystalreportpath,
                                           "Cash Flow report template not found at: " & crystalreportpath)
                    MessageBox.Show(msg, "Report File Missing", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    report.Dispose()
                    Return
                End If
            End If

            report.Load(crystalreportpath)
            ClassCrystalReport.ApplyReportLogon(report)
            ClassCrystalReport.CloseShownReport(My.Forms.report.CrystalReportViewer1, report)
            ' Re-read at print time so the report uses the session's current financial year, even
            ' if it changed after the form loaded.
            FinancialYearId = CInt(Val(Class_sharedData.financialYear))

            Dim fromDateStr As String = fromdate.Value.ToString("yyyy-MM-dd")
            Dim toDateStr As String = todate.Value.ToString("yyyy-MM-dd")
            Dim companyIdInt As Integer = CInt(Val(CompanyId))
            Dim branchIdInt As Integer = CInt(Val(BranchId))

            ' Each value is offered under both the "@"-prefixed names and the plain
            ' from_date/to_date names. SetReportParamIfExists skips any name the loaded template
            ' does not define, so one call list serves both templates.
            SetReportParamIfExists(report, "@fromDate", fromDateStr)
            SetReportParamIfExists(report, "@toDate", toDateStr)
            SetReportParamIfExists(report, "@company", companyIdInt)
            SetReportParamIfExists(report, "@branch", branchIdInt)
            SetReportParamIfExists(report, "@financialYear", FinancialYearId)
            ' These two get the pickers' displayed text, as shown on screen, rather than the
            ' yyyy-MM-dd strings passed above.
            SetReportParamIfExists(report, "from_date", fromdate.Text)
            SetReportParamIfExists(report, "to_date", todate.Text)

            My.Forms.report.CrystalReportViewer1.SelectionFormula = ""
            My.Forms.report.CrystalReportViewer1.RefreshReport()
            My.Forms.report.CrystalReportViewer1.ReportSource = report
            My.Forms.report.CrystalReportViewer1.Visible = True
            My.Forms.report.CrystalReportViewer1.EnableDrillDown = False

            My.Forms.report.Show()
            My.Forms.report.BringToFront()

        Catch ex As Exception
            ' On any error the report object goes to CloseUnlessShown before the message is shown.
            ClassCrystalReport.CloseUnlessShown(My.Forms.report.CrystalReportViewer1, report)
            MessageBox.Show("Error opening Cash Flow report: " & ex.Message, "Report Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub SetReportParamIfExists(ByVal doc As CrystalDecisions.CrystalReports.Engine.ReportDocument, ByVal paramName As String, ByVal val As Object)
        Try
            If doc Is Nothing OrElse doc.DataDefinition Is Nothing OrElse doc.DataDefinition.ParameterFields Is Nothing Then Return
            Dim targetName As String = paramName.TrimStart("@"c)

            For Each pf As ParameterFieldDefinition In doc.DataDefinition.ParameterFields
                Dim rawName As String = pf.ParameterFieldName
                Dim rpfName As String = rawName.TrimStart("@"c)
                If String.Equals(rpfName, targetName, StringComparison.OrdinalIgnoreCase) Then
                    Try
                        ' A date or date-time parameter given a string is set as a parsed DateTime
                        ' when parsing succeeds. A string that fails to parse falls through to
                        ' being set as the raw value.
                        If (pf.ParameterValueKind = ParameterValueKind.DateParameter OrElse pf.ParameterValueKind = ParameterValueKind.DateTimeParameter) AndAlso TypeOf val Is String Then
                            Dim dt As DateTime
                            If DateTime.TryParse(CStr(val), dt) Then
                                doc.SetParameterValue(pf.ParameterFieldName, dt)
                                Exit For
                            End If
                        End If
                        ' Nothing is passed as an empty string. If setting the value throws, it is
                        ' tried once more with the raw value; a second failure is caught by the
                        ' outer handler.
                        doc.SetParameterValue(pf.ParameterFieldName, If(val IsNot Nothing, val, ""))
                    Catch
                        doc.SetParameterValue(pf.ParameterFieldName, val)
                    End Try
                    Exit For
                End If
            Next
        Catch
        End Try
    End Sub

    Function GetCashFlowData(fromDateVal As Date, toDateVal As Date,
                             Optional compId As Integer = 1,
                             Optional brId As Integer = 1) As DataTable
        Try
            cashFlowLoadError = Nothing
            ' Parameters must be cleared because obj.cmd is shared with
            ' EnsureStoredProcedureExists and GetCashFlowSummary; otherwise AddWithValue would add
            ' a second copy of each name.
            obj.cmd.Parameters.Clear()
            obj.cmd.CommandType = CommandType.StoredProcedure
            obj.cmd.CommandText = "sp_Cash_Flow_Report"

            ' Dates are sent as yyyy-MM-dd strings, so any time part of the picker value is
            ' dropped and the range is whole days.
            obj.cmd.Parameters.AddWithValue("@fromDate", fromDateVal.ToString("yyyy-MM-dd"))
            obj.cmd.Parameters.AddWithValue("@toDate", toDateVal.ToString("yyyy-MM-dd"))
            obj.cmd.Parameters.AddWithValue("@company", If(compId > 0, CObj(compId), DBNull.Value))
            obj.cmd.Parameters.AddWithValue("@branch", If(brId > 0, CObj(brId), DBNull.Value))
            obj.cmd.Parameters.AddWithValue("@financialYear", If(FinancialYearId > 0, CObj(FinancialYearId), DBNull.Value))

            Return obj.gettablestore("sp_Cash_Flow_Report")

        Catch ex As Exception
            cashFlowLoadError = ex
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same parameter setup as GetCashFlowData but for sp_Cash_Flow_Report_Summary. On failure it
    ''' returns Nothing without recording the exception in cashFlowLoadError.
    ''' </summary>
    Function GetCashFlowSummary(fromDateVal As Date, toDateVal As Date,
                                Optional compId As Integer = 1,
                                Optional brId As Integer = 1) As DataTable
        Try
            obj.cmd.Parameters.Clear()
            obj.cmd.CommandType = CommandType.StoredProcedure
            obj.cmd.CommandText = "sp_Cash_Flow_Report_Summary"

            obj.cmd.Parameters.AddWithValue("@fromDate", fromDateVal.ToString("yyyy-MM-dd"))
            obj.cmd.Parameters.AddWithValue("@toDate", toDateVal.ToString("yyyy-MM-dd"))
            obj.cmd.Parameters.AddWithValue("@company", If(compId > 0, CObj(compId), DBNull.Value))
            obj.cmd.Parameters.AddWithValue("@branch", If(brId > 0, CObj(brId), DBNull.Value))
            obj.cmd.Parameters.AddWithValue("@financialYear", If(FinancialYearId > 0, CObj(FinancialYearId), DBNull.Value))

            Return obj.gettablestore("sp_Cash_Flow_Report_Summary")

        Catch ex As Exception
            Return Nothing
        End Try
    End Function

End Class
