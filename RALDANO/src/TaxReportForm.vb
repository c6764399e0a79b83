' Builds a VAT summary for a date range. LoadData sums base and VAT amounts per invoice mode from
' tax_reports into form fields. PopulateGrids turns those fields into an output-tax grid, an
' input-tax grid and a summary label. Printing reuses the same fields, either drawn on a receipt
' page by PrintInvoice or passed as parameters to a Crystal Reports template. The derived totals
' netOutputVat, netInputVat and vatPayable are set only by PopulateGrids, so printing begins with
' LoadData, which ends by calling it. Headers, texts, text direction and template choice all
' follow the Arabic radio button at the moment they are built.
Imports System.IO
Imports System.Drawing.Drawing2D
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

Public Class TaxReportForm
    ''' <summary>
    ''' Data helper shared by every query in this form. Each query clears obj.cmd.Parameters first,
    ''' so parameters added for an earlier query are not left on the shared command.
    ''' </summary>
    Private obj As New Class1
    ''' <summary>
    ''' Culture objects for Arabic (Saudi Arabia) and English (United Kingdom). The number
    ''' formatting below calls ToString without a culture, so it follows the thread's current
    ''' culture instead.
    ''' </summary>
    Private ar_cultur As New System.Globalization.CultureInfo("ar-sa")
    Private en_cultur As New System.Globalization.CultureInfo("en-gb")
    ''' <summary>
    ''' Session values copied from Class_sharedData at load. CompanyId later narrows the company
    ''' profile lookup in PrintInvoice.
    ''' </summary>
    Private UserId As String
    Private username As String
    Private language As String
    Private MainFormShared As Form
    Private CompanyId As String
    Private BranchId As String

    ''' <summary>
    ''' True only while Form_Load sets the language radio button from the session language.
    ''' </summary>
    Private _isLoading As Boolean = False

    ''' <summary>
    ''' Per-mode totals filled by LoadData. Each pair holds the summed base amount and the summed
    ''' VAT for one invoice mode over the selected range. They are reset to zero at the start of
    ''' every LoadData, so a mode with no rows in the range reads zero.
    ''' </summary>
    Dim salesBase As Decimal = 0
    Dim salesVat As Decimal = 0
    Dim salesRetBase As Decimal = 0
    Dim salesRetVat As Decimal = 0
    Dim purchBase As Decimal = 0
    Dim purchVat As Decimal = 0
    Dim purchRetBase As Decimal = 0
    Dim purchRetVat As Decimal = 0
    Dim expenseBase As Decimal = 0
    Dim expenseVat As Decimal = 0
    ''' <summary>
    ''' Derived in PopulateGrids. Net output VAT is sales VAT minus sales return VAT. Net input VAT
    ''' is purchase VAT plus expense VAT minus purchase return VAT. vatPayable is output minus
    ''' input. The receipt and the Crystal parameters read these, so they reflect the last
    ''' PopulateGrids call.
    ''' </summary>
    Dim netOutputVat As Decimal = 0
    Dim netInputVat As Decimal = 0
    Dim vatPayable As Decimal = 0
    ''' <summary>
    ''' Receipt printer name for this machine, read from printer_settings. It stays empty until a
    ''' row is found or the print dialog supplies a printer.
    ''' </summary>
    Dim reciept_ptr_str As String = ""
    ''' <summary>
    ''' Drives receipt printing. WithEvents lets PrintDocument1_PrintPage handle its PrintPage
    ''' event.
    ''' </summary>
    Private WithEvents PrintDocument1 As New System.Drawing.Printing.PrintDocument


    ''' <summary>
    ''' Passes through the shared data-sharing setting from Class_db_selection unchanged.
    ''' </summary>
    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property
    ''' <summary>
    ''' Returns the company/branch condition from Class_db_selection. LoadData appends it directly
    ''' after AND, so it has to be a complete SQL condition. With no alias the columns are
    ''' unqualified, which fits the single-table tax_reports query.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

#Region "Form Load"

    ''' <summary>
    ''' The order matters here. The language radio must be set before ApplyLanguage, because
    ''' ApplyLanguage and the grid builders read arabic_comp.Checked. ApplyLanguage then builds the
    ''' grids and fills them from the still-zero fields, so the form opens showing an all-zero
    ''' report until Preview is pressed.
    ''' </summary>
    Private Sub TaxReportForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Me.UserId = Class_sharedData.UserId
            Me.username = Class_sharedData.Username
            Me.language = Class_sharedData.Language
            Me.MainFormShared = Class_sharedData.MainForm
            Me.CompanyId = Class_sharedData.company_id
            Me.BranchId = Class_sharedData.branch_id

            ' Both pickers default to today, so a first Preview covers a single day.
            ClassFormControls.ApplyDateFormat(fromdate1, "date")
            ClassFormControls.ApplyDateFormat(todate1, "date")

            fromdate1.Value = DateTime.Now
            todate1.Value = DateTime.Now

            ' TabPage2 is removed at runtime, and only if it is still in the tab strip.
            If TabControl1.TabPages.Contains(TabPage2) Then
                TabControl1.TabPages.Remove(TabPage2)
            End If

            ' Any language value other than exactly "AR" (case-sensitive) selects English.
            _isLoading = True
            If language = "AR" Then
                arabic_comp.Checked = True
            Else
                english_comp.Checked = True
            End If
            _isLoading = False

            themes()
            ApplyLanguage()
            ' The printer lookup runs last. Its own failures are swallowed inside
            ' printer_settings, so it cannot stop the form from opening.
            printer_settings()

        Catch ex As Exception
            ' A failure anywhere in load is reported once. The form stays open with whatever was
            ' set before the failing step.
            MessageBox.Show("Error initializing VAT Report: " & ex.Message, "Tax Report", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region


    ''' <summary>
    ''' Styling failures are ignored, so the form still opens with default styling.
    ''' </summary>
    Private Sub themes()
        Try
            ClassThemeManager.StyleReportFormButtons(searchBtn, "display")
            ClassThemeManager.StyleReportFormButtons(printbtn, "print")
            ClassThemeManager.StyleReportForm(Me, Headerlabel)
        Catch ex As Exception
            ' swallow theme errors
        End Try
    End Sub

    ''' <summary>
    ''' Looks up receipt_printer1 for this computer's name. With no matching row the current value
    ''' is kept, and when several rows match the first one wins. Errors are swallowed and also leave
    ''' reciept_ptr_str unchanged; printbtn_Click then falls back to a print dialog.
    ''' </summary>
    Private Sub printer_settings()
        Try
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@system_name", SystemInformation.ComputerName)
            obj.gettable("select [receipt_printer1] from [printer_settings] where system_name = @system_name")
            If obj.dt.Rows.Count > 0 Then
                ' Trimmed so stray spaces around the stored name do not spoil the match against an
                ' installed printer name.
                reciept_ptr_str = obj.dt.Rows(0).Item(0).ToString.Trim
            End If
        Catch ex As Exception
        End Try
    End Sub

#Region "Helpers"

    ''' <summary>
    ''' Turns on DoubleBuffered for a control through reflection, because the property is protected
    ''' and cannot be set from outside the control class. Painting then goes through an off-screen
    ''' buffer. Any error is ignored and leaves the control as it was.
    ''' </summary>
    Private Sub EnableDoubleBuffer(grid As Control)
        Try
            Dim pi = GetType(Windows.Forms.Control).GetProperty("DoubleBuffered",
                      Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            If pi IsNot Nothing Then pi.SetValue(grid, True, Nothing)
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Setup Grids"

    ''' <summary>
    ''' Rebuilds both grids with identical columns. It is called from ApplyLanguage so the header
    ''' text follows the current language.
    ''' </summary>
    Private Sub SetupGrids()
        SetupSingleGrid(OutputTax_Gridview)
        SetupSingleGrid(InputTax_Gridview)
    End Sub

    ''' <summary>
    ''' Clears the grid and recreates eight columns in a fixed order: serial, description, base,
    ''' VAT, return amount, return VAT, net amount, net VAT. PopulateGrids adds row values
    ''' positionally in that order, and ApplyCellStyles looks cells up by these column names.
    ''' Renaming or reordering columns here must therefore be matched in both places. Header text is
    ''' chosen once from arabic_comp at build time.
    ''' </summary>
    Private Sub SetupSingleGrid(grid As Guna.UI.WinForms.GunaDataGridView)
        grid.Columns.Clear()
        Dim ar As Boolean = arabic_comp.Checked

        ' Serial column: narrow and left-aligned with a 2-unit pad. The total rows leave it empty.
        Dim col_sl As New DataGridViewTextBoxColumn()
        col_sl.Name = "col_sl"
        col_sl.HeaderText = "#"
        col_sl.Width = 30
        col_sl.MinimumWidth = 2
        col_sl.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        col_sl.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        col_sl.DefaultCellStyle.Padding = New Padding(2, 0, 0, 0)
        col_sl.HeaderCell.Style.Padding = New Padding(2, 0, 0, 0)
        col_sl.DividerWidth = 0
        col_sl.ReadOnly = True
        col_sl.SortMode = DataGridViewColumnSortMode.NotSortable
        grid.Columns.Add(col_sl)

        Dim col_desc As New DataGridViewTextBoxColumn()
        col_desc.Name = "col_desc"
        col_desc.HeaderText = If(ar, "البيان / التفاصيل", "Particulars / Description")
        ' Description is the only Fill column, so it takes the leftover width and is never
        ' narrower than 220.
        col_desc.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        col_desc.MinimumWidth = 220
        col_desc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        col_desc.DefaultCellStyle.Padding = New Padding(0, 0, 0, 0)
        col_desc.HeaderCell.Style.Padding = New Padding(0, 0, 0, 0)
        col_desc.ReadOnly = True
        col_desc.SortMode = DataGridViewColumnSortMode.NotSortable
        grid.Columns.Add(col_desc)

        Dim col_base As New DataGridViewTextBoxColumn()
        col_base.Name = "col_base"
        col_base.HeaderText = If(ar, "المبلغ الأساسي", "Base Amount")
        col_base.Width = 150
        col_base.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        col_base.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        col_base.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        ' N2 only formats numeric cell values. PopulateGrids adds strings it has already
        ' formatted, so the text shown comes from those strings.
        col_base.DefaultCellStyle.Format = "N2"
        col_base.ReadOnly = True
        col_base.SortMode = DataGridViewColumnSortMode.NotSortable
        grid.Columns.Add(col_base)

        Dim col_vat As New DataGridViewTextBoxColumn()
        col_vat.Name = "col_vat"
        ' The 15% in this header is fixed text. The VAT figures come from stored amounts, and no
        ' rate is applied anywhere in this form.
        col_vat.HeaderText = If(ar, "مبلغ الضريبة (15%)", "VAT Amount (15%)")
        col_vat.Width = 160
        col_vat.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        col_vat.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        col_vat.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        col_vat.HeaderCell.Style.WrapMode = DataGridViewTriState.[False]
        col_vat.DefaultCellStyle.Format = "N2"
        col_vat.ReadOnly = True
        col_vat.SortMode = DataGridViewColumnSortMode.NotSortable
        grid.Columns.Add(col_vat)

        Dim col_ret_amt As New DataGridViewTextBoxColumn()
        col_ret_amt.Name = "col_ret_amt"
        col_ret_amt.HeaderText = If(ar, "مبلغ المرتجع", "Return Amount")
        col_ret_amt.Width = 150
        col_ret_amt.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        col_ret_amt.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        col_ret_amt.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        col_ret_amt.DefaultCellStyle.Format = "N2"
        col_ret_amt.ReadOnly = True
        col_ret_amt.SortMode = DataGridViewColumnSortMode.NotSortable
        grid.Columns.Add(col_ret_amt)

        Dim col_ret_vat As New DataGridViewTextBoxColumn()
        col_ret_vat.Name = "col_ret_vat"
        col_ret_vat.HeaderText = If(ar, "ضريبة المرتجع (15%)", "Return VAT (15%)")
        col_ret_vat.Width = 160
        col_ret_vat.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        col_ret_vat.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        col_ret_vat.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        col_ret_vat.HeaderCell.Style.WrapMode = DataGridViewTriState.[False]
        col_ret_vat.DefaultCellStyle.Format = "N2"
        col_ret_vat.ReadOnly = True
        col_ret_vat.SortMode = DataGridViewColumnSortMode.NotSortable
        grid.Columns.Add(col_ret_vat)

        Dim col_net_amt As New DataGridViewTextBoxColumn()
        col_net_amt.Name = "col_net_amt"
        col_net_amt.HeaderText = If(ar, "صافي المبلغ", "Net Amount")
        col_net_amt.Width = 150
        col_net_amt.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        col_net_amt.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        col_net_amt.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        col_net_amt.DefaultCellStyle.Format = "N2"
        col_net_amt.ReadOnly = True
        col_net_amt.SortMode = DataGridViewColumnSortMode.NotSortable
        ' The net columns carry their own header and cell tints. Grid_CellPainting paints the same
        ' header color values itself.
        col_net_amt.HeaderCell.Style.BackColor = Color.FromArgb(217, 235, 249)
        col_net_amt.HeaderCell.Style.ForeColor = Color.FromArgb(13, 71, 161)
        col_net_amt.HeaderCell.Style.SelectionBackColor = Color.FromArgb(217, 235, 249)
        col_net_amt.HeaderCell.Style.SelectionForeColor = Color.FromArgb(13, 71, 161)
        col_net_amt.DefaultCellStyle.BackColor = Color.FromArgb(238, 246, 253)
        col_net_amt.DefaultCellStyle.ForeColor = Color.FromArgb(15, 60, 110)
        col_net_amt.DefaultCellStyle.SelectionBackColor = Color.FromArgb(207, 230, 250)
        col_net_amt.DefaultCellStyle.SelectionForeColor = Color.FromArgb(13, 71, 161)
        grid.Columns.Add(col_net_amt)

        Dim col_net_vat As New DataGridViewTextBoxColumn()
        col_net_vat.Name = "col_net_vat"
        col_net_vat.HeaderText = If(ar, "صافي الضريبة", "Net VAT")
        col_net_vat.Width = 150
        col_net_vat.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        col_net_vat.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        col_net_vat.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        col_net_vat.DefaultCellStyle.Format = "N2"
        col_net_vat.ReadOnly = True
        col_net_vat.SortMode = DataGridViewColumnSortMode.NotSortable
        col_net_vat.HeaderCell.Style.BackColor = Color.FromArgb(209, 240, 228)
        col_net_vat.HeaderCell.Style.ForeColor = Color.FromArgb(0, 95, 75)
        col_net_vat.HeaderCell.Style.SelectionBackColor = Color.FromArgb(209, 240, 228)
        col_net_vat.HeaderCell.Style.SelectionForeColor = Color.FromArgb(0, 95, 75)
        col_net_vat.DefaultCellStyle.BackColor = Color.FromArgb(238, 248, 242)
        col_net_vat.DefaultCellStyle.ForeColor = Color.FromArgb(10, 75, 55)
        col_net_vat.DefaultCellStyle.SelectionBackColor = Color.FromArgb(198, 238, 222)
        col_net_vat.DefaultCellStyle.SelectionForeColor = Color.FromArgb(0, 77, 64)
        grid.Columns.Add(col_net_vat)

        ' Every column except description has a fixed width, and only vertical scrolling is
        ' offered.
        grid.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        grid.RowHeadersVisible = False
        grid.ScrollBars = ScrollBars.Vertical
        grid.ColumnHeadersHeight = 35
        grid.RowTemplate.Height = 28
        grid.AllowUserToResizeRows = False
        grid.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        grid.MultiSelect = False
        grid.BackgroundColor = Color.White

        ' ── Theme ────────────────────────────────────────────────────────────
        grid.ThemeStyle.BackColor = Color.White
        ' The Guna theme settings repeat the header and row heights set above (35 and 28).
        grid.ThemeStyle.HeaderStyle.BackColor = Color.FromArgb(241, 243, 245)
        grid.ThemeStyle.HeaderStyle.ForeColor = Color.FromArgb(33, 37, 41)
        grid.ThemeStyle.HeaderStyle.Font = New Font("Segoe UI", 9.5F, FontStyle.Bold)
        grid.ThemeStyle.HeaderStyle.Height = 35
        grid.ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.[False]
        grid.ThemeStyle.RowsStyle.Font = New Font("Segoe UI", 9.0F, FontStyle.Regular)
        grid.ThemeStyle.RowsStyle.Height = 28
        grid.ThemeStyle.GridColor = Color.FromArgb(235, 238, 242)
        grid.GridColor = Color.FromArgb(235, 238, 242)
        grid.GridColor = Color.FromArgb(235, 238, 242)

    End Sub

#End Region

#Region "Load Data"

    ''' <summary>
    ''' Sums the selected range and redraws the grids. Example: rows Sales 1000/150 and Sales Return
    ''' 200/30 set salesBase=1000, salesVat=150, salesRetBase=200 and salesRetVat=30. PopulateGrids
    ''' then shows a net amount of 800 and a net VAT of 120.
    ''' </summary>
    Public Sub LoadData()
        Try
            ' .Date strips the time of day, so both bounds are midnight values. The upper bound is
            ' compared with <=.
            Dim fromDate As DateTime = fromdate1.Value.Date
            Dim toDate As DateTime = todate1.Value.Date

            ' Reset first because the query returns only modes that have rows. Without the reset,
            ' a mode absent from this range would keep the previous search's totals.
            salesBase = 0 : salesVat = 0 : salesRetBase = 0 : salesRetVat = 0
            purchBase = 0 : purchVat = 0 : purchRetBase = 0 : purchRetVat = 0
            expenseBase = 0 : expenseVat = 0

            Dim dt As DataTable = Nothing


            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@fromDate", fromDate)
            obj.cmd.Parameters.AddWithValue("@toDate", toDate)
            ' Val turns the shared financial-year text into a number; empty or non-numeric text
            ' gives 0. Any value not above 0 leaves the year filter out, so all years inside the
            ' date range are summed.
            Dim finYear As Integer = Val(Class_sharedData.financialYear)
            Dim finYearFilter As String = ""
            If finYear > 0 Then
                obj.cmd.Parameters.AddWithValue("@financialYear", finYear)
                finYearFilter = " AND [financial_year] = @financialYear"
            End If
            ' Returns one row per invoice_mode_EN with ISNULL-wrapped sums. A group whose amounts
            ' are all NULL therefore yields 0 rather than DBNull, and Convert.ToDecimal below does
            ' not fail on it.
            Dim taxQuery As String = "
                SELECT 
                    invoice_mode_EN,
                    ISNULL(SUM(gross_amt), 0) AS base_amount,
                    ISNULL(SUM(vat_cgst_amount), 0) AS vat_amount
                FROM [tax_reports]
                WHERE [date] >= @fromDate AND [date] <= @toDate
                  AND " & Me.GetCompanyBranchFilter() & finYearFilter & "
                GROUP BY invoice_mode_EN"
            dt = obj.gettable(taxQuery)

            If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
                For Each row As DataRow In dt.Rows
                    ' A NULL mode becomes an empty string, which matches no case and is skipped.
                    Dim modeEN As String = If(IsDBNull(row("invoice_mode_EN")), "", row("invoice_mode_EN").ToString().Trim)
                    Dim baseAmt As Decimal = Convert.ToDecimal(row("base_amount"))
                    Dim vatAmt As Decimal = Convert.ToDecimal(row("vat_amount"))

                    ' Matching is case-insensitive on the trimmed mode, and unrecognised modes are
                    ' ignored. Each case assigns rather than adds, so if two groups normalise to
                    ' the same name, the later row's totals replace the earlier one's.
                    Select Case modeEN.ToLower
                        Case "sales"
                            salesBase = baseAmt : salesVat = vatAmt
                        Case "sales return"
                            salesRetBase = baseAmt : salesRetVat = vatAmt
                        Case "purchase"
                            purchBase = baseAmt : purchVat = vatAmt
                        Case "purchase return"
                            purchRetBase = baseAmt : purchRetVat = vatAmt
                        Case "expenses"
                            expenseBase = baseAmt : expenseVat = vatAmt
                    End Select
                Next
            End If

            ' Reached only on success. On an exception the fields are already zeroed, but the
            ' grids keep showing the previous results.
            PopulateGrids()

        Catch ex As Exception
            MessageBox.Show("Error loading tax report: " & ex.Message, "Tax Report", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Grid Population"

    ''' <summary>
    ''' Fills both grids from the per-mode fields and sets netOutputVat, netInputVat and vatPayable.
    ''' Fixed rows with no data source are added as 0.00 so the layout still lists them; the extra
    ''' rows appear only when Class_sharedData.Shoptype is exactly "ERP". Detail rows are numbered
    ''' from 1 and the total row gets no number. With ERP the output grid has five numbered rows,
    ''' otherwise two.
    ''' </summary>
    Private Sub PopulateGrids()
        Dim ar As Boolean = arabic_comp.Checked

        ' ==========================================================================
        '  OUTPUT TAX (Sales)
        ' ==========================================================================
        OutputTax_Gridview.Rows.Clear()

        ' Worked example: salesBase 1000 minus salesRetBase 200 gives 800, and salesVat 150 minus
        ' salesRetVat 30 gives 120.
        Dim salesNetBase As Decimal = salesBase - salesRetBase
        Dim salesNetVat As Decimal = salesVat - salesRetVat

        Dim salesRowIdx As Integer = 1
        OutputTax_Gridview.Rows.Add(salesRowIdx.ToString, If(ar, "مبيعات مصنفة بشكل قياسي", "Standard Rated Sales"),
         salesBase.ToString("N2"), salesVat.ToString("N2"),
         salesRetBase.ToString("N2"), salesRetVat.ToString("N2"),
         salesNetBase.ToString("N2"), salesNetVat.ToString("N2"))
        salesRowIdx += 1

        If Class_sharedData.Shoptype = "ERP" Then
            OutputTax_Gridview.Rows.Add(salesRowIdx.ToString, If(ar, "المبيعات للعملاء في دول مجلس التعاون الخليجي الخاضعة لضريبة القيمة المضافة", "Sales To customers In VAT implementing GCC contries"), "0.00", "0.00", "0.00", "0.00", "0.00", "0.00")
            salesRowIdx += 1
        End If

        ' Zero rated domestic sales
        OutputTax_Gridview.Rows.Add(salesRowIdx.ToString, If(ar, "المبيعات المحلية الخاضعة لضريبة القيمة المضافة صفر", "Zero rated domestic sales"), "0.00", "0.00", "0.00", "0.00", "0.00", "0.00")
        salesRowIdx += 1

        If Class_sharedData.Shoptype = "ERP" Then
            OutputTax_Gridview.Rows.Add(salesRowIdx.ToString, If(ar, "صادرات", "Exports"), "0.00", "0.00", "0.00", "0.00", "0.00", "0.00")
            salesRowIdx += 1
        End If


        If Class_sharedData.Shoptype = "ERP" Then
            OutputTax_Gridview.Rows.Add(salesRowIdx.ToString, If(ar, "المبيعات المعفاة", "Exempt Sales"), "0.00", "0.00", "0.00", "0.00", "0.00", "0.00")
            salesRowIdx += 1
        End If

        ' The output total row repeats the standard-rated figures, because every other output row
        ' is fixed at zero.
        Dim outBase As Decimal = salesBase
        Dim outVat As Decimal = salesVat
        Dim outRetBase As Decimal = salesRetBase
        Dim outRetVat As Decimal = salesRetVat
        Dim outNetBase As Decimal = salesBase - salesRetBase
        ' Kept in a field because vatPayable, the receipt and the Crystal parameters all read it
        ' later.
        netOutputVat = salesNetVat
        ' Rows.Add returns the new row's index, which is used to style the total row.
        Dim out_idx As Integer = OutputTax_Gridview.Rows.Add("",
            If(ar, "إجمالي المبيعات (ضريبة المخرجات)", "Total Sales (Output Tax)"),
            outBase.ToString("N2"), outVat.ToString("N2"),
            outRetBase.ToString("N2"), outRetVat.ToString("N2"),
            outNetBase.ToString("N2"), netOutputVat.ToString("N2"))
        With OutputTax_Gridview.Rows(out_idx)
            .DefaultCellStyle.BackColor = Color.FromArgb(227, 242, 253)
            .DefaultCellStyle.ForeColor = Color.FromArgb(13, 71, 161)
            .DefaultCellStyle.Font = New Font("Segoe UI", 9.5F, FontStyle.Bold)
            .DefaultCellStyle.SelectionBackColor = Color.FromArgb(227, 242, 253)
            .DefaultCellStyle.SelectionForeColor = Color.FromArgb(13, 71, 161)
        End With

        InputTax_Gridview.Rows.Clear()

        ' Purchase total
        Dim purchNetBase As Decimal = purchBase - purchRetBase
        ' Example: purchBase 500 minus purchRetBase 100 gives a net of 400, and purchVat 75 minus
        ' purchRetVat 15 gives a net VAT of 60.
        Dim purchNetVat As Decimal = purchVat - purchRetVat

        ' Row 1: Standard Rated domestic Purchases
        Dim purchRowIdx As Integer = 1
        InputTax_Gridview.Rows.Add(purchRowIdx.ToString, If(ar, "مشتريات محلية مصنفة وفقًا للمعايير", "Standard Rated domestic Purchases"),
            purchBase.ToString("N2"), purchVat.ToString("N2"),
            purchRetBase.ToString("N2"), purchRetVat.ToString("N2"),
            purchNetBase.ToString("N2"), purchNetVat.ToString("N2"))
        purchRowIdx += 1

        ' Row 2: Expenses
        InputTax_Gridview.Rows.Add(purchRowIdx.ToString, If(ar, "مصروفات", "Expenses"),
            expenseBase.ToString("N2"), expenseVat.ToString("N2"),
            "0.00", "0.00",
            expenseBase.ToString("N2"), expenseVat.ToString("N2"))
        ' The expense row has no return figures. Its return cells are fixed at 0.00, so its net
        ' equals its gross.
        purchRowIdx += 1



        ' With ERP, three import rows come between expenses and zero-rated purchases. That gives
        ' seven numbered input rows instead of three.
        If Class_sharedData.Shoptype = "ERP" Then

            ' Imports subject to VAT paid to customs
            InputTax_Gridview.Rows.Add(purchRowIdx.ToString, If(ar, "الواردات الخاضعة لضريبة القيمة المضافة المدفوعة للجمارك", "Imports subject to VAT paid to customs"), "0.00", "0.00", "0.00", "0.00", "0.00", "0.00")
            purchRowIdx += 1

            ' Imports subject to VAT accounted for through reverse
            InputTax_Gridview.Rows.Add(purchRowIdx.ToString, If(ar, "الواردات الخاضعة لضريبة القيمة المضافة التي يتم احتسابها من خلال العكس", "Imports subject to VAT accounted for through reverse"), "0.00", "0.00", "0.00", "0.00", "0.00", "0.00")
            purchRowIdx += 1

            ' Charge Mechanism
            InputTax_Gridview.Rows.Add(purchRowIdx.ToString, If(ar, "آلية الشحن", "Charge Mechanism"), "0.00", "0.00", "0.00", "0.00", "0.00", "0.00")
            purchRowIdx += 1
        End If

        ' Zero rated Purchases
        InputTax_Gridview.Rows.Add(purchRowIdx.ToString, If(ar, "مشتريات مصنفة بصفر", "Zero rated Purchases"), "0.00", "0.00", "0.00", "0.00", "0.00", "0.00")
        purchRowIdx += 1

        If Class_sharedData.Shoptype = "ERP" Then
            ' Exempt Purchases
            InputTax_Gridview.Rows.Add(purchRowIdx.ToString, If(ar, "المشتريات المعفاة", "Exempt Purchases"), "0.00", "0.00", "0.00", "0.00", "0.00", "0.00")
            purchRowIdx += 1
        End If

        ' Input totals fold expenses into purchases. Continuing the example with expenseBase 50
        ' and expenseVat 7.5 gives inBase 550, inVat 82.5, inNetBase 450 and netInputVat 67.5.
        Dim inBase As Decimal = purchBase + expenseBase
        Dim inVat As Decimal = purchVat + expenseVat
        Dim inRetBase As Decimal = purchRetBase
        Dim inRetVat As Decimal = purchRetVat
        Dim inNetBase As Decimal = purchBase + expenseBase - purchRetBase
        netInputVat = purchVat + expenseVat - purchRetVat
        Dim in_idx As Integer = InputTax_Gridview.Rows.Add("",
            If(ar, "إجمالي المشتريات والمصروفات (ضريبة المدخلات)", "Total Purchases & Expenses (Input Tax)"),
            inBase.ToString("N2"), inVat.ToString("N2"),
            inRetBase.ToString("N2"), inRetVat.ToString("N2"),
            inNetBase.ToString("N2"), netInputVat.ToString("N2"))
        With InputTax_Gridview.Rows(in_idx)
            .DefaultCellStyle.BackColor = Color.FromArgb(227, 242, 253)
            .DefaultCellStyle.ForeColor = Color.FromArgb(13, 71, 161)
            .DefaultCellStyle.Font = New Font("Segoe UI", 9.5F, FontStyle.Bold)
            .DefaultCellStyle.SelectionBackColor = Color.FromArgb(227, 242, 253)
            .DefaultCellStyle.SelectionForeColor = Color.FromArgb(13, 71, 161)
        End With

        ' ==========================================================================
        '  NET VAT PAYABLE + NET AMOUNT
        ' ==========================================================================
        vatPayable = netOutputVat - netInputVat
        ' In the running example vatPayable = 120 − 67.5 = 52.5 and netAmount = 800 − 450 = 350. A
        ' negative result is shown as it is, with a minus sign.
        Dim netAmount As Decimal = salesNetBase - inNetBase
        If ar Then
            Label3.Text = "صافي المبلغ :  " & netAmount.ToString("N2") & "      |      ضريبة القيمة المضافة المستحقة :  " & vatPayable.ToString("N2")
        Else
            Label3.Text = "Net Amount:  " & netAmount.ToString("N2") & "      |      VAT Payable:  " & vatPayable.ToString("N2")
        End If

        ' Clearing the selection leaves no row highlighted after a refill.
        OutputTax_Gridview.ClearSelection()
        InputTax_Gridview.ClearSelection()

        ' Apply cell-level styles
        ApplyCellStyles(OutputTax_Gridview)
        ApplyCellStyles(InputTax_Gridview)
    End Sub

    ''' <summary>
    ''' Sets per-cell alignment and net-column colors on every row, treating the last row as the
    ''' total row; this relies on PopulateGrids adding the total row last. Cell styles override row
    ''' and column defaults, so the total row's net cells get their own stronger tint and bold font
    ''' over the row's blue. It must run after the rows are added.
    ''' </summary>
    Private Sub ApplyCellStyles(grid As Guna.UI.WinForms.GunaDataGridView)
        For i As Integer = 0 To grid.Rows.Count - 1
            Dim row As DataGridViewRow = grid.Rows(i)
            ' On an empty grid the loop does not run. Otherwise index Count−1 is the total row.
            Dim isTotalRow As Boolean = (i = grid.Rows.Count - 1)

            ' Col_SL – left aligned (reduces gap before description)
            row.Cells("col_sl").Style.Alignment = DataGridViewContentAlignment.MiddleLeft

            ' All numeric cols – right aligned
            For Each c As String In {"col_base", "col_vat", "col_ret_amt", "col_ret_vat", "col_net_amt", "col_net_vat"}
                row.Cells(c).Style.Alignment = DataGridViewContentAlignment.MiddleRight
            Next

            ' Description – left aligned
            row.Cells("col_desc").Style.Alignment = DataGridViewContentAlignment.MiddleLeft

            If Not isTotalRow Then
                row.Cells("col_net_amt").Style.BackColor = Color.FromArgb(238, 246, 253)
                row.Cells("col_net_amt").Style.ForeColor = Color.FromArgb(15, 60, 110)
                row.Cells("col_net_amt").Style.SelectionBackColor = Color.FromArgb(207, 230, 250)
                row.Cells("col_net_amt").Style.SelectionForeColor = Color.FromArgb(13, 71, 161)

                row.Cells("col_net_vat").Style.BackColor = Color.FromArgb(236, 248, 242)
                row.Cells("col_net_vat").Style.ForeColor = Color.FromArgb(10, 75, 55)
                row.Cells("col_net_vat").Style.SelectionBackColor = Color.FromArgb(198, 238, 222)
                row.Cells("col_net_vat").Style.SelectionForeColor = Color.FromArgb(0, 77, 64)
            Else
                row.Cells("col_net_amt").Style.BackColor = Color.FromArgb(207, 232, 252)
                row.Cells("col_net_amt").Style.ForeColor = Color.FromArgb(13, 71, 161)
                row.Cells("col_net_amt").Style.Font = New Font("Segoe UI", 9.5F, FontStyle.Bold)
                row.Cells("col_net_amt").Style.SelectionBackColor = Color.FromArgb(187, 222, 251)
                row.Cells("col_net_amt").Style.SelectionForeColor = Color.FromArgb(13, 71, 161)

                row.Cells("col_net_vat").Style.BackColor = Color.FromArgb(198, 238, 222)
                row.Cells("col_net_vat").Style.ForeColor = Color.FromArgb(0, 77, 64)
                row.Cells("col_net_vat").Style.Font = New Font("Segoe UI", 9.5F, FontStyle.Bold)
                row.Cells("col_net_vat").Style.SelectionBackColor = Color.FromArgb(178, 233, 215)
                row.Cells("col_net_vat").Style.SelectionForeColor = Color.FromArgb(0, 77, 64)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Paints the header cells of the two net columns itself. RowIndex −1 is the header row, and
    ''' ColumnIndex ≥ 0 skips the top-left corner cell. It fills the cell with the same tint as the
    ''' column's header style and draws the bottom grid line. It then lets the grid draw only the
    ''' text and sets Handled, so the default header background is not drawn over the tint.
    ''' </summary>
    Private Sub Grid_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles InputTax_Gridview.CellPainting, OutputTax_Gridview.CellPainting
        If e.RowIndex = -1 AndAlso e.ColumnIndex >= 0 Then
            Dim grid As Guna.UI.WinForms.GunaDataGridView = CType(sender, Guna.UI.WinForms.GunaDataGridView)
            Dim colName As String = grid.Columns(e.ColumnIndex).Name

            If colName = "col_net_amt" Then
                Using bg As New SolidBrush(Color.FromArgb(217, 235, 249))
                    e.Graphics.FillRectangle(bg, e.CellBounds)
                End Using
                Using gridPen As New Pen(grid.GridColor)
                    e.Graphics.DrawLine(gridPen, e.CellBounds.Left, e.CellBounds.Bottom - 1, e.CellBounds.Right, e.CellBounds.Bottom - 1)
                End Using
                ' Only ContentForeground is painted, because painting the background as well would
                ' cover the tint just drawn.
                e.Paint(e.ClipBounds, DataGridViewPaintParts.ContentForeground)
                e.Handled = True
            ElseIf colName = "col_net_vat" Then
                Using bg As New SolidBrush(Color.FromArgb(209, 240, 228))
                    e.Graphics.FillRectangle(bg, e.CellBounds)
                End Using
                Using gridPen As New Pen(grid.GridColor)
                    e.Graphics.DrawLine(gridPen, e.CellBounds.Left, e.CellBounds.Bottom - 1, e.CellBounds.Right, e.CellBounds.Bottom - 1)
                End Using
                e.Paint(e.ClipBounds, DataGridViewPaintParts.ContentForeground)
                e.Handled = True
            End If
        End If
    End Sub

#End Region

#Region "Language"

    ''' <summary>
    ''' Sets texts and layout direction for the language chosen by arabic_comp. It then rebuilds the
    ''' grids, because column headers are fixed when the columns are created. Finally it refills
    ''' them from the current field values without querying again. RightToLeftLayout mirrors the
    ''' form only together with RightToLeft.Yes, so each branch sets both.
    ''' </summary>
    Private Sub ApplyLanguage()
        Dim ar As Boolean = arabic_comp.Checked

        If ar Then
            Me.Text = "تقرير ضريبة القيمة المضافة"
            Headerlabel.Text = "تقرير ضريبة القيمة المضافة"
            From.Text = "من"
            Label18.Text = "إلى"
            searchBtn.Text = "عرض"
            printbtn.Text = "طباعة"
            arabic_comp.Text = "عربي"
            english_comp.Text = "إنجليزي"
            receipt_rad.Text = "طابعة الإيصالات"
            A4_rad.Text = "A4"

            Label1.Text = "ضريبة القيمة المضافة على المبيعات (ضريبة المخرجات):"
            Label2.Text = "ضريبة القيمة المضافة على الشراء (ضريبة المدخلات):"

            Me.RightToLeft = RightToLeft.Yes
            Me.RightToLeftLayout = True
        Else
            Me.Text = "VAT Report"
            Headerlabel.Text = "VAT Report"
            From.Text = "From"
            Label18.Text = "To"
            searchBtn.Text = "Preview"
            printbtn.Text = "Print"
            arabic_comp.Text = "Arabic"
            english_comp.Text = "English"
            receipt_rad.Text = "Receipt Printer"
            A4_rad.Text = "A4"

            Label1.Text = "Vat On Sales (Output Tax):"
            Label2.Text = "VAT on Purchase (Input Tax):"

            Me.RightToLeft = RightToLeft.No
            Me.RightToLeftLayout = False
        End If

        ' Clearing all columns also removes the existing rows, so PopulateGrids has to follow.
        SetupGrids()
        PopulateGrids()
    End Sub

#End Region

#Region "Search Button"

    ''' <summary>
    ''' Preview reruns the query for the current date pickers.
    ''' </summary>
    Private Sub searchBtn_Click(sender As Object, e As EventArgs) Handles searchBtn.Click
        LoadData()
    End Sub

#End Region

#Region "Checked Changed"

    Private Sub arabic_comp_CheckedChanged(sender As Object, e As EventArgs) Handles arabic_comp.CheckedChanged
    End Sub

    Private Sub english_comp_CheckedChanged(sender As Object, e As EventArgs) Handles english_comp.CheckedChanged
    End Sub

#End Region

#Region "Print Button"

    ''' <summary>
    ''' Always reloads the figures first, so the output matches the current date range. It then
    ''' prints either a receipt or the Crystal template, depending on receipt_rad.
    ''' </summary>
    Private Sub printbtn_Click(sender As Object, e As EventArgs) Handles printbtn.Click
        Try
            LoadData()

            If receipt_rad.Checked Then
                ' Retries the machine lookup only when no printer name is known yet.
                If String.IsNullOrEmpty(reciept_ptr_str) Then printer_settings()
                If Not String.IsNullOrEmpty(reciept_ptr_str) Then
                    PrintDocument1.PrinterSettings.PrinterName = reciept_ptr_str
                End If
                ' Falls back to a print dialog when no printer name is known or the stored name is
                ' not a valid installed printer. Choosing a printer there also stores its name for
                ' later prints in this session. Cancelling returns without printing.
                If String.IsNullOrEmpty(reciept_ptr_str) OrElse Not PrintDocument1.PrinterSettings.IsValid Then
                    Using pd As New PrintDialog()
                        pd.Document = PrintDocument1
                        If pd.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                            reciept_ptr_str = PrintDocument1.PrinterSettings.PrinterName
                        Else
                            Return
                        End If
                    End Using
                End If
                ' Print raises PrintPage, whose handler draws the receipt.
                PrintDocument1.Print()

            Else
                Dim rpt As New CrystalDecisions.CrystalReports.Engine.ReportDocument()
                ' The template file follows the language radio: the Arabic or the English .rpt
                ' file in the reports folder beside the executable.
                Dim rptPath As String = System.Windows.Forms.Application.StartupPath & "\reports\" &
                                             If(arabic_comp.Checked, "vat_rpt_AR.rpt", "vat_rpt_EN.rpt")

                If System.IO.File.Exists(rptPath) Then
                    rpt.Load(rptPath)
                    ' Logon is applied before any parameters are set. The report already in the
                    ' shared viewer is closed before this one is shown.
                    Call ClassCrystalReport.ApplyReportLogon(rpt)
                    ClassCrystalReport.CloseShownReport(report.CrystalReportViewer1)

                    Try
                        ' Dates go in as the pickers' display text, so their format follows
                        ' ApplyDateFormat.
                        rpt.SetParameterValue("fromdate", fromdate1.Text)
                        rpt.SetParameterValue("todate", todate1.Text)
                    Catch : End Try

                    ' ── Totals (mirror grid footer) ───────────────────────────
                    Dim totalPurchBase As Decimal = purchBase + expenseBase
                    ' These totals match the input grid's total row. In the example: base
                    ' 500+50=550, VAT 75+7.5=82.5, returns 100 and 15, net base 450.
                    Dim totalPurchVat As Decimal = purchVat + expenseVat
                    Dim totalRetBase As Decimal = purchRetBase
                    Dim totalRetVat As Decimal = purchRetVat
                    Dim totalPurchNetBase As Decimal = totalPurchBase - totalRetBase


                    ' ══ TEMPLATE PARAMETERS ══════════════════════════════════════════════════════



                    ' ── Sales params ────────────────────────────────────────────────────────
                    Try : rpt.SetParameterValue("sales_amount", salesBase.ToString("0.00")) : Catch : End Try
                    ' Each parameter sits in its own Try, so a template lacking one name still
                    ' receives the rest. Amounts go in as "0.00" strings, with no thousands
                    ' separator and the current culture's decimal mark.
                    Try : rpt.SetParameterValue("sales_tax", salesVat.ToString("0.00")) : Catch : End Try
                    Try : rpt.SetParameterValue("sales_return_amount", salesRetBase.ToString("0.00")) : Catch : End Try
                    Try : rpt.SetParameterValue("sales_return_tax", salesRetVat.ToString("0.00")) : Catch : End Try
                    Try : rpt.SetParameterValue("sales_net_amount", (salesBase - salesRetBase).ToString("0.00")) : Catch : End Try
                    ' sales_tax_payable is the net output VAT, 120 in the example.
                    Try : rpt.SetParameterValue("sales_tax_payable", netOutputVat.ToString("0.00")) : Catch : End Try

                    ' ── Purchase params ─────────────────────────────────────────────────────
                    Try : rpt.SetParameterValue("purchase_amount", purchBase.ToString("0.00")) : Catch : End Try
                    Try : rpt.SetParameterValue("purchase_tax", purchVat.ToString("0.00")) : Catch : End Try
                    Try : rpt.SetParameterValue("purchase_return_amount", purchRetBase.ToString("0.00")) : Catch : End Try
                    Try : rpt.SetParameterValue("purchase_return_tax", purchRetVat.ToString("0.00")) : Catch : End Try
                    ' The purchase_* figures exclude expenses (a net of 400 and a net VAT of 60 in
                    ' the example). The total_purchase_* group below includes them.
                    Try : rpt.SetParameterValue("purchase_net_amount", (purchBase - purchRetBase).ToString("0.00")) : Catch : End Try
                    Try : rpt.SetParameterValue("purchase_tax_payable", (purchVat - purchRetVat).ToString("0.00")) : Catch : End Try

                    ' ── Expense params ──────────────────────────────────────────────────────
                    Try : rpt.SetParameterValue("expense_amount", expenseBase.ToString("0.00")) : Catch : End Try
                    Try : rpt.SetParameterValue("expense_tax", expenseVat.ToString("0.00")) : Catch : End Try
                    Try : rpt.SetParameterValue("expense_return_amount", "0.00") : Catch : End Try
                    Try : rpt.SetParameterValue("expense_return_tax", "0.00") : Catch : End Try
                    Try : rpt.SetParameterValue("expense_net_amount", expenseBase.ToString("0.00")) : Catch : End Try
                    ' Expenses have no return figures, so their return parameters are zero and
                    ' their net equals their gross.
                    Try : rpt.SetParameterValue("expense_tax_payable", expenseVat.ToString("0.00")) : Catch : End Try

                    ' ── Combined totals ─────────────────────────────────────────────────────
                    Try : rpt.SetParameterValue("total_purchase_amount", totalPurchBase.ToString("0.00")) : Catch : End Try
                    Try : rpt.SetParameterValue("total_purchase_vat", totalPurchVat.ToString("0.00")) : Catch : End Try
                    Try : rpt.SetParameterValue("total_purchase_return_amount", totalRetBase.ToString("0.00")) : Catch : End Try
                    Try : rpt.SetParameterValue("total_purchase_return_tax", totalRetVat.ToString("0.00")) : Catch : End Try
                    Try : rpt.SetParameterValue("total_purchase_net_amount", totalPurchNetBase.ToString("0.00")) : Catch : End Try
                    ' total_purchase_tax_payable equals netInputVat (67.5 in the example), and
                    ' total_tax_payable below equals vatPayable (52.5).
                    Try : rpt.SetParameterValue("total_purchase_tax_payable", netInputVat.ToString("0.00")) : Catch : End Try
                    Try : rpt.SetParameterValue("total_sales_tax", netOutputVat.ToString("0.00")) : Catch : End Try
                    Try : rpt.SetParameterValue("total_tax_payable", vatPayable.ToString("0.00")) : Catch : End Try

                    ' ══ LEGACY PARAMETERS ════════════════════════════════════════════════════
                    Try : rpt.SetParameterValue("sales_amt", salesBase.ToString("0.00")) : Catch : End Try
                    ' These shorter names receive only base amounts, again each in its own Try. A
                    ' template that declares them still gets the sales, purchase and expense
                    ' bases.
                    Try : rpt.SetParameterValue("sales_return_amt", salesRetBase.ToString("0.00")) : Catch : End Try
                    Try : rpt.SetParameterValue("purchase_amt", purchBase.ToString("0.00")) : Catch : End Try
                    Try : rpt.SetParameterValue("purchase_return_amt", purchRetBase.ToString("0.00")) : Catch : End Try
                    Try : rpt.SetParameterValue("expense_amt", expenseBase.ToString("0.00")) : Catch : End Try
                    Try : rpt.SetParameterValue("expense_return_amt", "0.00") : Catch : End Try

                    ' The viewer on report is refreshed, given this document as its source, made
                    ' visible and shown.
                    report.CrystalReportViewer1.RefreshReport()
                    report.CrystalReportViewer1.ReportSource = rpt
                    report.CrystalReportViewer1.Visible = True
                    report.Show()
                Else
                    ' A missing template is reported with its full path, and no report is shown.
                    MessageBox.Show("Report template not found: " & rptPath, "Tax Report", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If

        Catch ex As Exception
            MessageBox.Show("Error printing report: " & ex.Message, "Print Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Thermal Receipt Print"

    ''' <summary>
    ''' Fires when PrintDocument1.Print() is called; delegates all drawing to PrintInvoice.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs) _
   Handles PrintDocument1.PrintPage
        ' HasMorePages is never set, so each Print call yields one page. Receipt content longer
        ' than the page is not continued onto another.
        PrintInvoice(e)
    End Sub

    ''' <summary>
    ''' Draws the receipt page through PrintInvoice.
    ''' </summary>
    Private Sub PrintReceiptPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs)
        PrintInvoice(e)
    End Sub

    ''' <summary>
    ''' Programmatic entry point; draws the receipt page through PrintInvoice.
    ''' </summary>
    Public Sub PrintReceiptPage(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        PrintInvoice(e)
    End Sub

    ''' <summary>
    ''' Draws the VAT report receipt after applying the receipt scale.
    ''' </summary>
    Public Sub PrintInvoice(e As System.Drawing.Printing.PrintPageEventArgs)
        ' Draws the receipt from top to bottom, with yPos as a running vertical cursor. It moves
        ' by fixed steps after headings and lines, and DrawReceiptRow moves it by each row's
        ' measured height. Every figure comes from fields set by LoadData and PopulateGrids; the
        ' only query here is the company profile lookup. Fonts, pens, brushes and the format are
        ' disposed at End Using.
        Try
            ' Apply printer-specific scale factor
            Class_sharedData.ApplyReceiptScale(e)

            Dim yPos As Integer = 10
            Using centerFormat As New StringFormat() With {.Alignment = StringAlignment.Center},
                  titleFont As New Font("Arial", 12, FontStyle.Bold),
                  headerFont As New Font("Arial", 9, FontStyle.Bold),
                  normalFont As New Font("Arial", 9, FontStyle.Regular),
                  smallFont As New Font("Arial", 8, FontStyle.Regular),
                  blackBrush As New SolidBrush(Color.Black),
                  solidPen As New Pen(Color.Black, 1),
                  dashPen As New Pen(Color.Black, 1) With {.DashStyle = System.Drawing.Drawing2D.DashStyle.Dot}
            ' Content spans x 10 to 280, a 10-unit left margin plus a 270-unit width.
            Dim receiptWidth As Integer = 270
            Dim ar As Boolean = arabic_comp.Checked

            ' ── Company info ──────────────────────────────────────────────────
            Dim enName As String = ""
            Dim arName As String = ""
            Dim taxNo As String = ""
            ' Without a CompanyId the query takes TOP 1 with no filter, so whichever row comes
            ' back first is used. With no row at all, the header lines are skipped, because each
            ' is drawn only when non-empty.
            Dim companyQuery As String = "SELECT TOP 1 company_name_EN, company_name_AR, tax_no FROM [company_profile]"
            obj.cmd.Parameters.Clear()
            If Not String.IsNullOrEmpty(CompanyId) Then
                companyQuery &= " WHERE id = @company_id"
                obj.cmd.Parameters.AddWithValue("@company_id", CompanyId)
            End If
            obj.gettable(companyQuery)
            If obj.dt.Rows.Count > 0 Then
                enName = obj.dt.Rows(0)("company_name_EN").ToString()
                arName = obj.dt.Rows(0)("company_name_AR").ToString()
                taxNo = obj.dt.Rows(0)("tax_no").ToString()
            End If

            ' Company name header
            If ar Then
                ' The chosen language's company name comes first in the bold header font, and the
                ' other name follows in the normal font.
                If Not String.IsNullOrEmpty(arName) Then
                    e.Graphics.DrawString(arName, headerFont, blackBrush, New RectangleF(10, yPos, receiptWidth, 40), centerFormat)
                    yPos += 20
                End If
                If Not String.IsNullOrEmpty(enName) Then
                    e.Graphics.DrawString(enName, normalFont, blackBrush, New RectangleF(10, yPos, receiptWidth, 40), centerFormat)
                    yPos += 20
                End If
                If Not String.IsNullOrEmpty(taxNo) Then
                    e.Graphics.DrawString("الرقم الضريبي: " & taxNo, normalFont, blackBrush, New RectangleF(10, yPos, receiptWidth, 20), centerFormat)
                    yPos += 15
                End If
            Else
                If Not String.IsNullOrEmpty(enName) Then
                    e.Graphics.DrawString(enName, headerFont, blackBrush, New RectangleF(10, yPos, receiptWidth, 40), centerFormat)
                    yPos += 20
                End If
                If Not String.IsNullOrEmpty(arName) Then
                    e.Graphics.DrawString(arName, normalFont, blackBrush, New RectangleF(10, yPos, receiptWidth, 40), centerFormat)
                    yPos += 20
                End If
                If Not String.IsNullOrEmpty(taxNo) Then
                    e.Graphics.DrawString("VAT No: " & taxNo, normalFont, blackBrush, New RectangleF(10, yPos, receiptWidth, 20), centerFormat)
                    yPos += 15
                End If
            End If

            ' Separators use the same 270 width. The solid pen marks section breaks and the dotted
            ' pen marks subtotals.
            e.Graphics.DrawLine(solidPen, 10, yPos, 10 + receiptWidth, yPos)
            yPos += 5

            ' ── Title ──────────────────────────────────────────────────────────
            If ar Then
                e.Graphics.DrawString("تقرير ضريبة القيمة المضافة", titleFont, blackBrush, New RectangleF(10, yPos, receiptWidth, 25), centerFormat)
                yPos += 22
                e.Graphics.DrawString("VAT REPORT", headerFont, blackBrush, New RectangleF(10, yPos, receiptWidth, 20), centerFormat)
                yPos += 18
            Else
                e.Graphics.DrawString("VAT REPORT", titleFont, blackBrush, New RectangleF(10, yPos, receiptWidth, 25), centerFormat)
                yPos += 22
                e.Graphics.DrawString("تقرير ضريبة القيمة المضافة", headerFont, blackBrush, New RectangleF(10, yPos, receiptWidth, 20), centerFormat)
                yPos += 18
            End If

            ' Date lines are drawn at a point rather than in a box, so they are neither centered
            ' nor wrapped. Their text is the pickers' display text.
            If ar Then
                e.Graphics.DrawString("من: " & fromdate1.Text, normalFont, blackBrush, 10, yPos)
                yPos += 15
                e.Graphics.DrawString("إلى: " & todate1.Text, normalFont, blackBrush, 10, yPos)
                yPos += 15
            Else
                e.Graphics.DrawString("From: " & fromdate1.Text, normalFont, blackBrush, 10, yPos)
                yPos += 15
                e.Graphics.DrawString("To: " & todate1.Text, normalFont, blackBrush, 10, yPos)
                yPos += 15
            End If

            e.Graphics.DrawLine(dashPen, 10, yPos, 10 + receiptWidth, yPos)
            yPos += 5

            ' ── SALES section ──────────────────────────────────────────────────
            Dim salesNetBase As Decimal = salesBase - salesRetBase
            ' The net VAT here is netOutputVat from PopulateGrids. In the example, sales including
            ' VAT print as 800 + 120 = 920.00.
            Dim salesNetVat As Decimal = netOutputVat

            If ar Then
                e.Graphics.DrawString("المبيعات (SALES)", headerFont, blackBrush, 10, yPos)
                yPos += 18
                ' yPos is passed ByRef, so each call moves the cursor down for the next row.
                DrawReceiptRow(e, "إجمالي المبيعات", salesBase.ToString("0.00"), normalFont, blackBrush, 10, yPos, receiptWidth, True)
                DrawReceiptRow(e, "ضريبة المبيعات", salesVat.ToString("0.00"), normalFont, blackBrush, 10, yPos, receiptWidth, True)
                DrawReceiptRow(e, "مردودات المبيعات", salesRetBase.ToString("0.00"), normalFont, blackBrush, 10, yPos, receiptWidth, True)
                DrawReceiptRow(e, "ضريبة مردودات المبيعات", salesRetVat.ToString("0.00"), normalFont, blackBrush, 10, yPos, receiptWidth, True)
                e.Graphics.DrawLine(dashPen, 10, yPos, 10 + receiptWidth, yPos)
                yPos += 5
                DrawReceiptRow(e, "صافي المبلغ", salesNetBase.ToString("0.00"), headerFont, blackBrush, 10, yPos, receiptWidth, True)
                DrawReceiptRow(e, "صافي الضريبة", salesNetVat.ToString("0.00"), headerFont, blackBrush, 10, yPos, receiptWidth, True)
                DrawReceiptRow(e, "المبيعات شامل الضريبة", (salesNetBase + salesNetVat).ToString("0.00"), normalFont, blackBrush, 10, yPos, receiptWidth, True)
            Else
                e.Graphics.DrawString("SALES (المبيعات)", headerFont, blackBrush, 10, yPos)
                yPos += 18
                DrawReceiptRow(e, "Sales Amount", salesBase.ToString("0.00"), normalFont, blackBrush, 10, yPos, receiptWidth, False)
                DrawReceiptRow(e, "Sales Tax", salesVat.ToString("0.00"), normalFont, blackBrush, 10, yPos, receiptWidth, False)
                DrawReceiptRow(e, "Sales Return", salesRetBase.ToString("0.00"), normalFont, blackBrush, 10, yPos, receiptWidth, False)
                DrawReceiptRow(e, "Return Tax", salesRetVat.ToString("0.00"), normalFont, blackBrush, 10, yPos, receiptWidth, False)
                e.Graphics.DrawLine(dashPen, 10, yPos, 10 + receiptWidth, yPos)
                yPos += 5
                DrawReceiptRow(e, "Net Amount", salesNetBase.ToString("0.00"), headerFont, blackBrush, 10, yPos, receiptWidth, False)
                DrawReceiptRow(e, "Net VAT", salesNetVat.ToString("0.00"), headerFont, blackBrush, 10, yPos, receiptWidth, False)
                DrawReceiptRow(e, "Sales Incl. VAT", (salesNetBase + salesNetVat).ToString("0.00"), normalFont, blackBrush, 10, yPos, receiptWidth, False)
            End If

            ' ── PURCHASES & EXPENSES section ──────────────────────────────────
            e.Graphics.DrawLine(solidPen, 10, yPos, 10 + receiptWidth, yPos)
            yPos += 5

            ' Expense rows and the combined title appear only when either expense figure is
            ' non-zero. The net lines include expenses either way, which changes nothing when both
            ' are zero.
            Dim hasExpenses As Boolean = (expenseBase <> 0 OrElse expenseVat <> 0)
            Dim purchNetBase As Decimal = purchBase + expenseBase - purchRetBase
            ' Example: purchNetBase = 500 + 50 − 100 = 450 and the net VAT is 67.5, so purchases
            ' including VAT print as 517.50.
            Dim purchNetVat As Decimal = netInputVat

            If ar Then
                Dim purchTitle As String = If(hasExpenses, "المشتريات والمصروفات (PURCHASES & EXPENSES)", "المشتريات (PURCHASE)")
                e.Graphics.DrawString(purchTitle, headerFont, blackBrush, 10, yPos)
                yPos += 18
                DrawReceiptRow(e, "إجمالي المشتريات", purchBase.ToString("0.00"), normalFont, blackBrush, 10, yPos, receiptWidth, True)
                DrawReceiptRow(e, "ضريبة المشتريات", purchVat.ToString("0.00"), normalFont, blackBrush, 10, yPos, receiptWidth, True)
                If hasExpenses Then
                    DrawReceiptRow(e, "المصروفات", expenseBase.ToString("0.00"), normalFont, blackBrush, 10, yPos, receiptWidth, True)
                    DrawReceiptRow(e, "ضريبة المصروفات", expenseVat.ToString("0.00"), normalFont, blackBrush, 10, yPos, receiptWidth, True)
                End If
                DrawReceiptRow(e, "مردودات المشتريات", purchRetBase.ToString("0.00"), normalFont, blackBrush, 10, yPos, receiptWidth, True)
                DrawReceiptRow(e, "ضريبة مردودات المشتريات", purchRetVat.ToString("0.00"), normalFont, blackBrush, 10, yPos, receiptWidth, True)
                e.Graphics.DrawLine(dashPen, 10, yPos, 10 + receiptWidth, yPos)
                yPos += 5
                DrawReceiptRow(e, "صافي المبلغ", purchNetBase.ToString("0.00"), headerFont, blackBrush, 10, yPos, receiptWidth, True)
                DrawReceiptRow(e, "صافي الضريبة", purchNetVat.ToString("0.00"), headerFont, blackBrush, 10, yPos, receiptWidth, True)
                DrawReceiptRow(e, "المشتريات شامل الضريبة", (purchNetBase + purchNetVat).ToString("0.00"), normalFont, blackBrush, 10, yPos, receiptWidth, True)
            Else
                Dim purchTitle As String = If(hasExpenses, "PURCHASES & EXPENSES (المشتريات والمصروفات)", "PURCHASE (المشتريات)")
                e.Graphics.DrawString(purchTitle, headerFont, blackBrush, 10, yPos)
                yPos += 18
                DrawReceiptRow(e, "Purchase Amount", purchBase.ToString("0.00"), normalFont, blackBrush, 10, yPos, receiptWidth, False)
                DrawReceiptRow(e, "Purchase Tax", purchVat.ToString("0.00"), normalFont, blackBrush, 10, yPos, receiptWidth, False)
                If hasExpenses Then
                    DrawReceiptRow(e, "Expenses", expenseBase.ToString("0.00"), normalFont, blackBrush, 10, yPos, receiptWidth, False)
                    DrawReceiptRow(e, "Expense Tax", expenseVat.ToString("0.00"), normalFont, blackBrush, 10, yPos, receiptWidth, False)
                End If
                DrawReceiptRow(e, "Purchase Return", purchRetBase.ToString("0.00"), normalFont, blackBrush, 10, yPos, receiptWidth, False)
                DrawReceiptRow(e, "Purchase Return Tax", purchRetVat.ToString("0.00"), normalFont, blackBrush, 10, yPos, receiptWidth, False)
                e.Graphics.DrawLine(dashPen, 10, yPos, 10 + receiptWidth, yPos)
                yPos += 5
                DrawReceiptRow(e, "Net Amount", purchNetBase.ToString("0.00"), headerFont, blackBrush, 10, yPos, receiptWidth, False)
                DrawReceiptRow(e, "Net VAT", purchNetVat.ToString("0.00"), headerFont, blackBrush, 10, yPos, receiptWidth, False)
                DrawReceiptRow(e, "Purch. Incl. VAT", (purchNetBase + purchNetVat).ToString("0.00"), normalFont, blackBrush, 10, yPos, receiptWidth, False)
            End If

            ' ── SUMMARY section ────────────────────────────────────────────────
            e.Graphics.DrawLine(solidPen, 10, yPos, 10 + receiptWidth, yPos)
            yPos += 5

            Dim netSalesFinal As Decimal = salesNetBase
            Dim netPurchFinal As Decimal = purchNetBase
            ' This is the same net amount as the grid summary label: 800 − 450 = 350 in the
            ' example. The total including VAT then prints as 350 + 52.5 = 402.50.
            Dim netAmountFinal As Decimal = netSalesFinal - netPurchFinal

            If ar Then
                e.Graphics.DrawString("الملخص (SUMMARY)", headerFont, blackBrush, 10, yPos)
                yPos += 18
                DrawReceiptRow(e, "صافي مبيعات", netSalesFinal.ToString("0.00"), normalFont, blackBrush, 10, yPos, receiptWidth, True)
                DrawReceiptRow(e, If(hasExpenses, "صافي مشتريات ومصروفات", "صافي مشتريات"), netPurchFinal.ToString("0.00"), normalFont, blackBrush, 10, yPos, receiptWidth, True)
                DrawReceiptRow(e, "صافي المبلغ", netAmountFinal.ToString("0.00"), headerFont, blackBrush, 10, yPos, receiptWidth, True)
                e.Graphics.DrawLine(dashPen, 10, yPos, 10 + receiptWidth, yPos)
                yPos += 5
                DrawReceiptRow(e, "صافي ضريبة المبيعات", netOutputVat.ToString("0.00"), normalFont, blackBrush, 10, yPos, receiptWidth, True)
                DrawReceiptRow(e, "صافي ضريبة المشتريات", netInputVat.ToString("0.00"), normalFont, blackBrush, 10, yPos, receiptWidth, True)
                e.Graphics.DrawLine(dashPen, 10, yPos, 10 + receiptWidth, yPos)
                yPos += 5
                ' The payable line uses the title font to stand out from the other summary rows.
                DrawReceiptRow(e, "صافي الضريبة المستحقة", vatPayable.ToString("0.00"), titleFont, blackBrush, 10, yPos, receiptWidth, True)
                DrawReceiptRow(e, "الإجمالي شامل الضريبة", (netAmountFinal + vatPayable).ToString("0.00"), headerFont, blackBrush, 10, yPos, receiptWidth, True)
            Else
                e.Graphics.DrawString("SUMMARY (الملخص)", headerFont, blackBrush, 10, yPos)
                yPos += 18
                DrawReceiptRow(e, "Net Sales", netSalesFinal.ToString("0.00"), normalFont, blackBrush, 10, yPos, receiptWidth, False)
                DrawReceiptRow(e, If(hasExpenses, "Net Purchases & Exp", "Net Purchases"), netPurchFinal.ToString("0.00"), normalFont, blackBrush, 10, yPos, receiptWidth, False)
                DrawReceiptRow(e, "Net Amount", netAmountFinal.ToString("0.00"), headerFont, blackBrush, 10, yPos, receiptWidth, False)
                e.Graphics.DrawLine(dashPen, 10, yPos, 10 + receiptWidth, yPos)
                yPos += 5
                DrawReceiptRow(e, "Total Sales Tax", netOutputVat.ToString("0.00"), normalFont, blackBrush, 10, yPos, receiptWidth, False)
                DrawReceiptRow(e, "Total Purchase Tax", netInputVat.ToString("0.00"), normalFont, blackBrush, 10, yPos, receiptWidth, False)
                e.Graphics.DrawLine(dashPen, 10, yPos, 10 + receiptWidth, yPos)
                yPos += 5
                DrawReceiptRow(e, "NET TAX PAYABLE", vatPayable.ToString("0.00"), titleFont, blackBrush, 10, yPos, receiptWidth, False)
                DrawReceiptRow(e, "Total Incl. VAT", (netAmountFinal + vatPayable).ToString("0.00"), headerFont, blackBrush, 10, yPos, receiptWidth, False)
            End If

            ' ── Bottom border ──────────────────────────────────────────────────
            yPos += 10
            e.Graphics.DrawLine(solidPen, 10, yPos, 10 + receiptWidth, yPos)
            yPos += 15

            ' ── Footer ────────────────────────────────────────────────────────
            If ar Then
                e.Graphics.DrawString("شكرا لك / Thank You", smallFont, blackBrush, New RectangleF(10, yPos, receiptWidth, 20), centerFormat)
            Else
                e.Graphics.DrawString("Thank You / شكرا لك", smallFont, blackBrush, New RectangleF(10, yPos, receiptWidth, 20), centerFormat)
            End If
            yPos += 15
            ' The timestamp is the moment the page is drawn, in day-month-year 24-hour form, not
            ' the report range.
            e.Graphics.DrawString(DateTime.Now.ToString("dd-MM-yyyy HH:mm:ss"), smallFont, blackBrush,
                       New RectangleF(10, yPos, receiptWidth, 20), centerFormat)
            End Using

        Catch ex As Exception
            ' A drawing or query error is shown in a message box. The handler still returns
            ' normally, so the page goes to the printer with whatever was drawn before the error.
            MsgBox("Print Error: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Draw a simple two-column row for Tax Report receipt.
    ''' </summary>
    Private Sub DrawReceiptRow(e As System.Drawing.Printing.PrintPageEventArgs,
         label As String, value As String,
         font As Font, brush As Brush,
         x As Integer, ByRef y As Integer, width As Integer,
         isArabic As Boolean)

        ' Values get a fixed 80-unit column and the label gets the remaining width, where it may
        ' wrap. In Arabic the layout is mirrored: the value sits on the left and the label is
        ' right-aligned on the right.
        ' NoClip: under Mono the print graphics places text in points but clips it to its layout
        ' box in hundredths of an inch, which cuts boxed text away.
        Dim leftFmt As New StringFormat() With {.Alignment = StringAlignment.Near, .FormatFlags = StringFormatFlags.NoClip}
        Dim rightFmt As New StringFormat() With {.Alignment = StringAlignment.Far, .FormatFlags = StringFormatFlags.NoClip}
        ' Height is measured with the label wrapped to the label column's width, so a wrapping
        ' label makes the row taller. The value box uses the same height.
        Dim sz As SizeF = e.Graphics.MeasureString(label, font, width - 80)

        ' isArabic comes from each caller rather than from arabic_comp, so every call site decides
        ' the mirroring itself.
        If isArabic Then
            e.Graphics.DrawString(label, font, brush, New RectangleF(x + 80, y, width - 80, sz.Height), rightFmt)
            e.Graphics.DrawString(value, font, brush, New RectangleF(x, y, 80, sz.Height), leftFmt)
        Else
            e.Graphics.DrawString(label, font, brush, New RectangleF(x, y, width - 80, sz.Height), leftFmt)
            e.Graphics.DrawString(value, font, brush, New RectangleF(x + width - 80, y, 80, sz.Height), rightFmt)
        End If

        ' Advances the caller's cursor by the row height plus 3. Example: a measured height of
        ' 14.4 rounds by CInt to 14, so y grows by 17.
        y += CInt(sz.Height) + 3
    End Sub

#End Region

End Class
