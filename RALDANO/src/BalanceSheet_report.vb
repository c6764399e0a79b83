Public Class BalanceSheet_report
    ''' <summary>
    ''' Every stored-procedure call here clears and refills obj.cmd.Parameters before running, so
    ''' all of them share one command and its state.
    ''' </summary>
    Dim obj As New Class1()
    Dim UserId As String
    Dim UserName As String
    ''' <summary>
    ''' Held in upper case by InitializeSharedData, so each check in this form compares against "AR"
    ''' exactly; anything other than "AR" gets the English texts.
    ''' </summary>
    Dim language As String = "EN"
    Dim MainFormShared As Form
    Dim CompanyId As String
    Dim BranchId As String
    Dim FinancialYearId As Integer = 0
    ''' <summary>
    ''' Appended to the window and header titles by ApplyThemes only when it is not empty.
    ''' </summary>
    Private FyLabel As String = ""
    ''' <summary>
    ''' Written by GetBalanceSheetData when its call throws. LoadBalanceSheetData rethrows it when
    ''' the final result is Nothing, so the user sees the database error rather than just an empty
    ''' grid.
    ''' </summary>
    Private lastLoadError As Exception = Nothing

#Region "Company Branch Filter"
    ''' <summary>
    ''' Passes Class_db_selection.DataSharing through unchanged.
    ''' </summary>
    Public ReadOnly Property DataSharing() As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    ''' <summary>
    ''' Reloads the session values first when CompanyId is still empty, for example when this is
    ''' called before the Load event has run. The filter text itself is built by Class_db_selection,
    ''' with tableAlias passed through unchanged.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        If String.IsNullOrEmpty(CompanyId) Then
            InitializeSharedData()
        End If
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function


#End Region

#Region "Initialization"
    ''' <summary>
    ''' Copies the session values into fields. language falls back to "EN" when empty and is
    ''' upper-cased otherwise, so "ar" becomes "AR".
    ''' </summary>
    Private Sub InitializeSharedData()
        UserId = Class_sharedData.UserId
        UserName = Class_sharedData.Username
        language = If(String.IsNullOrEmpty(Class_sharedData.Language), "EN", Class_sharedData.Language.ToUpper())
        MainFormShared = Class_sharedData.MainForm
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
    End Sub

    ''' <summary>
    ''' The order matters. Shared data comes first because language decides the captions and grid
    ''' headers. SetupGridView must run before LoadBalanceSheetData because PopulateGrid adds rows
    ''' by column position. Any exception shows a warning and leaves the form open, possibly without
    ''' data.
    ''' </summary>
    Private Sub BalanceSheet_report_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            InitializeSharedData()

            Try
                ' DoubleBuffered is a protected member of Control, so it is set through reflection
                ' with NonPublic binding to cut flicker on large redraws. A failure is ignored
                ' because the grid still works without it.
                Dim prop = GetType(Control).GetProperty("DoubleBuffered",
                                                          Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                If prop IsNot Nothing Then prop.SetValue(records_Gridview, True, Nothing)
            Catch
            End Try

            ClassFormControls.ApplyDateFormat(fromdate, "date")
            ClassFormControls.ApplyDateFormat(todate, "date")

            ' Runs before the financial year is read and before any data query.
            ClassFinancialYearClosing.EnsureSchema()
            ' Val reads the leading number of the string: "3" gives 3, and an empty or non-numeric
            ' value gives 0, which later means no financial-year filter.
            FinancialYearId = CInt(Val(Class_sharedData.financialYear))

            ' The limits are widened to the full range before Value is set, because assigning a
            ' Value outside MinDate/MaxDate throws and would abort the whole load.
            fromdate.MinDate = DateTimePicker.MinimumDateTime
            fromdate.MaxDate = DateTimePicker.MaximumDateTime
            todate.MinDate = DateTimePicker.MinimumDateTime
            todate.MaxDate = DateTimePicker.MaximumDateTime

            fromdate.Value = Today
            todate.Value = Today

            ApplyThemes()
            SetupGridView()
            ' Lets the form's KeyDown handler see keys before the focused control does, so the
            ' shortcuts work from any field.
            Me.KeyPreview = True
            LoadBalanceSheetData()

        Catch ex As Exception
            MessageBox.Show("Error initializing Balance Sheet form: " & ex.Message,
                            "Initialization Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub
#End Region

#Region "Keyboard Shortcuts"

    ''' <summary>
    ''' Escape closes the form. F5 reloads the grid. Enter reloads only while the grid does not have
    ''' focus. Ctrl+P goes straight to reportshow; the date-order check lives in PrintBtn_Click and
    ''' LoadBalanceSheetData.
    ''' </summary>
    Private Sub BalanceSheet_report_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        ElseIf e.KeyCode = Keys.F5 OrElse (e.KeyCode = Keys.Enter AndAlso Not records_Gridview.Focused) Then
            LoadBalanceSheetData()
        ElseIf e.Control AndAlso e.KeyCode = Keys.P Then
            reportshow()
        End If
    End Sub

    Private Sub exitBtn_Click(sender As Object, e As EventArgs) Handles exitBtn.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The date-order check for this path runs inside LoadBalanceSheetData.
    ''' </summary>
    Private Sub Peview_btn_Click(sender As Object, e As EventArgs) Handles Peview_btn.Click
        LoadBalanceSheetData()
    End Sub

    Private Sub PrintBtn_Click(sender As Object, e As EventArgs) Handles PrintBtn.Click
        ' Only the date parts are compared, so times on the pickers are ignored and equal From and
        ' To dates pass.
        If fromdate.Value.Date > todate.Value.Date Then
            Dim errMsg As String = If(language = "AR",
                "تاريخ البداية لا يمكن أن يكون بعد تاريخ النهاية!",
                "From Date cannot be later than To Date!")
            MessageBox.Show(errMsg, "Validation", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            fromdate.Focus()
            Exit Sub
        End If
        reportshow()
    End Sub

#End Region

#Region "Theming"
    ''' <summary>
    ''' Applies theme styling first, then sets the English or Arabic captions. Exceptions are
    ''' swallowed so that a styling failure cannot stop the form from loading.
    ''' </summary>
    Private Sub ApplyThemes()
        Try
            ClassThemeManager.StyleReportFormGunaButtons(Peview_btn, "display")
            ClassThemeManager.StyleGunaButton(PrintBtn, "print")
            ClassThemeManager.StyleReportFormGunaButtons(exitBtn, "exit")
            ClassThemeManager.StyleReportForm(Me, Filter_header)

            ' With FyLabel "A1" the English suffix is " (FY: A1)"; with an empty FyLabel both
            ' suffixes are empty and the titles stay plain.
            Dim fyNote As String = If(Not String.IsNullOrEmpty(FyLabel), $" (FY: {FyLabel})", "")
            Dim fyNoteAr As String = If(Not String.IsNullOrEmpty(FyLabel), $" (السنة المالية: {FyLabel})", "")

            If language = "AR" Then
                Me.Text = "تقرير الميزانية العمومية" & fyNoteAr
                Filter_header.Text = "الميزانية العمومية" & fyNoteAr
                FromdateLabel.Text = "من تاريخ"
                todateLabel.Text = "إلى تاريخ"
                Peview_btn.Text = "عرض"
                PrintBtn.Text = "طباعة"
                exitBtn.Text = "خروج"
            Else
                Me.Text = "Balance Sheet Report" & fyNote
                Filter_header.Text = "Balance Sheet Report" & fyNote
                FromdateLabel.Text = "From"
                todateLabel.Text = "To"
                Peview_btn.Text = "Preview"
                PrintBtn.Text = "Print"
                exitBtn.Text = "Exit"
            End If

        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "Grid Setup — Two-Sided Balance Sheet Layout"

    ''' <summary>
    ''' Rebuilds all columns from scratch: six visible ones (particulars, subtotal and amount for
    ''' liabilities, then the same three for assets) followed by five hidden ones. PopulateGrid
    ''' passes its eleven values by position in exactly this order, so adding, removing or
    ''' reordering columns here must be matched there.
    ''' </summary>
    Private Sub SetupGridView()
        Try
            records_Gridview.Columns.Clear()
            ' The grid is filled by hand with Rows.Add rather than bound to the DataTable, so no
            ' columns may be generated from data.
            records_Gridview.AutoGenerateColumns = False
            records_Gridview.AllowUserToAddRows = False
            records_Gridview.AllowUserToDeleteRows = False
            records_Gridview.ReadOnly = True
            records_Gridview.MultiSelect = False
            records_Gridview.RowHeadersVisible = False
            records_Gridview.EnableHeadersVisualStyles = False
            records_Gridview.ColumnHeadersHeight = 38
            records_Gridview.RowTemplate.Height = 28
            ' In Fill mode the visible columns share the width by FillWeight. Each side weighs
            ' 195+65+75 = 335, so the total is 670 and each particulars column gets 195/670, about
            ' 29%, each subtotal about 9.7% and each amount about 11.2%.
            records_Gridview.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            records_Gridview.CellBorderStyle = DataGridViewCellBorderStyle.SingleHorizontal
            records_Gridview.GridColor = Color.FromArgb(226, 232, 240)
            records_Gridview.BackgroundColor = Color.White
            records_Gridview.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            records_Gridview.DefaultCellStyle.Font = New Font("Segoe UI", 9, FontStyle.Regular)
            records_Gridview.DefaultCellStyle.SelectionBackColor = Color.FromArgb(224, 242, 254)
            records_Gridview.DefaultCellStyle.SelectionForeColor = Color.FromArgb(15, 23, 42)

            Dim isAr As Boolean = (language = "AR")
            ' Right-to-left mirrors the column order for Arabic, so the liability columns appear
            ' on the right.
            records_Gridview.RightToLeft = If(isAr, System.Windows.Forms.RightToLeft.Yes, System.Windows.Forms.RightToLeft.No)

            ' In Arabic mode the two side titles carry the English wording as well.
            Dim titleL As String = If(isAr, "الخصوم ورأس المال / Liabilities & Capital", "Liabilities & Capital")
            Dim titleA As String = If(isAr, "الأصول والموجودات / Assets", "Assets")
            Dim subTotLabel As String = If(isAr, "جزئي", "Subtotal")
            Dim amtLabel As String = If(isAr, "كلي", "Amount")

            Dim hdrBgL As Color = Color.FromArgb(254, 242, 242)
            Dim hdrFgL As Color = Color.FromArgb(153, 27, 27)
            Dim hdrBgA As Color = Color.FromArgb(240, 253, 244)
            Dim hdrFgA As Color = Color.FromArgb(22, 101, 52)

            Dim colLPart As New DataGridViewTextBoxColumn() With {
                .Name = "col_liab_particulars", .HeaderText = titleL, .FillWeight = 195, .MinimumWidth = 160
            }
            colLPart.HeaderCell.Style.BackColor = hdrBgL
            colLPart.HeaderCell.Style.ForeColor = hdrFgL
            colLPart.HeaderCell.Style.Font = New Font("Segoe UI", 9.5F, FontStyle.Bold)
            colLPart.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            colLPart.HeaderCell.Style.Padding = New Padding(8, 0, 8, 0)
            colLPart.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            colLPart.DefaultCellStyle.Padding = New Padding(8, 0, 8, 0)
            records_Gridview.Columns.Add(colLPart)

            Dim colLInner As New DataGridViewTextBoxColumn() With {
                .Name = "col_liab_inner", .HeaderText = subTotLabel, .FillWeight = 65, .MinimumWidth = 60
            }
            colLInner.HeaderCell.Style.BackColor = hdrBgL
            colLInner.HeaderCell.Style.ForeColor = hdrFgL
            colLInner.HeaderCell.Style.Font = New Font("Segoe UI", 9, FontStyle.Bold)
            colLInner.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            colLInner.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            records_Gridview.Columns.Add(colLInner)

            Dim colLOuter As New DataGridViewTextBoxColumn() With {
                .Name = "col_liab_outer", .HeaderText = amtLabel, .FillWeight = 75, .MinimumWidth = 70
            }
            colLOuter.HeaderCell.Style.BackColor = hdrBgL
            colLOuter.HeaderCell.Style.ForeColor = hdrFgL
            colLOuter.HeaderCell.Style.Font = New Font("Segoe UI", 9, FontStyle.Bold)
            colLOuter.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            colLOuter.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            records_Gridview.Columns.Add(colLOuter)

            Dim colAPart As New DataGridViewTextBoxColumn() With {
                .Name = "col_asset_particulars", .HeaderText = titleA, .FillWeight = 195, .MinimumWidth = 160
            }
            colAPart.HeaderCell.Style.BackColor = hdrBgA
            colAPart.HeaderCell.Style.ForeColor = hdrFgA
            colAPart.HeaderCell.Style.Font = New Font("Segoe UI", 9.5F, FontStyle.Bold)
            colAPart.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            colAPart.HeaderCell.Style.Padding = New Padding(8, 0, 8, 0)
            colAPart.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            colAPart.DefaultCellStyle.Padding = New Padding(8, 0, 8, 0)
            records_Gridview.Columns.Add(colAPart)

            Dim colAInner As New DataGridViewTextBoxColumn() With {
                .Name = "col_asset_inner", .HeaderText = subTotLabel, .FillWeight = 65, .MinimumWidth = 60
            }
            colAInner.HeaderCell.Style.BackColor = hdrBgA
            colAInner.HeaderCell.Style.ForeColor = hdrFgA
            colAInner.HeaderCell.Style.Font = New Font("Segoe UI", 9, FontStyle.Bold)
            colAInner.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            colAInner.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            records_Gridview.Columns.Add(colAInner)

            Dim colAOuter As New DataGridViewTextBoxColumn() With {
                .Name = "col_asset_outer", .HeaderText = amtLabel, .FillWeight = 75, .MinimumWidth = 70
            }
            colAOuter.HeaderCell.Style.BackColor = hdrBgA
            colAOuter.HeaderCell.Style.ForeColor = hdrFgA
            colAOuter.HeaderCell.Style.Font = New Font("Segoe UI", 9, FontStyle.Bold)
            colAOuter.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            colAOuter.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            records_Gridview.Columns.Add(colAOuter)

            ' The hidden columns carry the line number and the group and ledger names of each side
            ' for every displayed row. They receive the last five values in PopulateGrid's
            ' Rows.Add.
            Dim colLine As New DataGridViewTextBoxColumn() With {.Name = "col_line_no", .Visible = False}
            records_Gridview.Columns.Add(colLine)
            Dim colLG As New DataGridViewTextBoxColumn() With {.Name = "col_liab_group", .Visible = False}
            records_Gridview.Columns.Add(colLG)
            Dim colLL As New DataGridViewTextBoxColumn() With {.Name = "col_liab_ledger", .Visible = False}
            records_Gridview.Columns.Add(colLL)
            Dim colAG As New DataGridViewTextBoxColumn() With {.Name = "col_asset_group", .Visible = False}
            records_Gridview.Columns.Add(colAG)
            Dim colAL As New DataGridViewTextBoxColumn() With {.Name = "col_asset_ledger", .Visible = False}
            records_Gridview.Columns.Add(colAL)

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Draws a 2-pixel divider on the outer edge of the liability amount column, separating the two
    ''' sides. The test admits the header row (-1) and every data row. The cell is painted normally
    ''' first and Handled stops a second default paint from covering the line.
    ''' </summary>
    Private Sub records_Gridview_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles records_Gridview.CellPainting
        Try
            If records_Gridview.Columns.Contains("col_liab_outer") AndAlso
               e.ColumnIndex = records_Gridview.Columns("col_liab_outer").Index AndAlso Not e.RowIndex < -1 Then
                e.Paint(e.ClipBounds, DataGridViewPaintParts.All)
                Using p As New Pen(Color.FromArgb(148, 163, 184), 2)
                    ' With right-to-left layout the asset columns sit to the left of this column,
                    ' so the line goes on the left edge. Otherwise it goes on the right edge. The
                    ' 1-pixel inset keeps it inside the cell bounds.
                    Dim xPos As Integer = If(records_Gridview.RightToLeft = System.Windows.Forms.RightToLeft.Yes OrElse language = "AR",
                                            e.CellBounds.Left + 1, e.CellBounds.Right - 1)
                    e.Graphics.DrawLine(p, xPos, e.CellBounds.Top, xPos, e.CellBounds.Bottom)
                End Using
                e.Handled = True
            End If
        Catch
        End Try
    End Sub

#End Region

#Region "Grid Population — Two-Sided"

    ''' <summary>
    ''' Turns the stored-procedure result into paired display rows. It reads the totals, builds
    ''' separate liability and asset lists, pairs them index by index and finishes with a bold total
    ''' row. The grid is always cleared first, so a Nothing or empty table leaves it empty with no
    ''' total row.
    ''' </summary>
    Private Sub PopulateGrid(dt As DataTable)
        ' Layout is suspended during the bulk adds and resumed on both exit paths.
        records_Gridview.SuspendLayout()
        records_Gridview.Rows.Clear()

        If dt Is Nothing OrElse dt.Rows.Count = 0 Then
            records_Gridview.ResumeLayout()
            Return
        End If

        Dim isAr As Boolean = (language = "AR")

        ' Read totals from the first rows that have them
        Dim liabTotal As Decimal = 0, assetTotal As Decimal = 0
        ' Each non-null total overwrites the last one, and the scan stops once both are positive.
        ' For example, if row 1 has liabilities 500 and assets null and row 2 has 500 and 500, the
        ' scan stops at row 2. If a total is zero or negative the loop runs to the end. A value
        ' that fails TryParse resets that total to 0.
        For Each dr As DataRow In dt.Rows
            If dr.Table.Columns.Contains("total_liabilities") AndAlso dr("total_liabilities") IsNot DBNull.Value Then
                Decimal.TryParse(dr("total_liabilities").ToString(), liabTotal)
            End If
            If dr.Table.Columns.Contains("total_assets") AndAlso dr("total_assets") IsNot DBNull.Value Then
                Decimal.TryParse(dr("total_assets").ToString(), assetTotal)
            End If
            If liabTotal > 0 AndAlso assetTotal > 0 Then Exit For
        Next

        ' Separate liab and asset lists
        Dim liabItems As New List(Of BalanceSideItem)()
        Dim assetItems As New List(Of BalanceSideItem)()

        ' Each source row can give at most one liability item and one asset item. The two lists
        ' fill independently, so a row's liability may end up beside a different row's asset once
        ' items are skipped.
        For Each dr As DataRow In dt.Rows
            ' Liability sub-row
            Dim lPart As String = ""
            ' The Arabic name is used only in Arabic mode and only when it is not blank; otherwise
            ' the English column is used. A blank result skips the liability side of this row
            ' entirely.
            If isAr AndAlso dr.Table.Columns.Contains("liability_particulars_ar") AndAlso
               dr("liability_particulars_ar") IsNot DBNull.Value AndAlso
               Not String.IsNullOrWhiteSpace(dr("liability_particulars_ar").ToString()) Then
                lPart = dr("liability_particulars_ar").ToString()
            ElseIf dr.Table.Columns.Contains("liability_particulars") AndAlso
                   dr("liability_particulars") IsNot DBNull.Value Then
                lPart = dr("liability_particulars").ToString()
            End If

            If Not String.IsNullOrWhiteSpace(lPart) Then
                Dim lInner As Decimal = 0
                Dim lOuter As Decimal = 0
                Dim hasIn As Boolean = False
                Dim hasOut As Boolean = False

                If dr.Table.Columns.Contains("liability_inner_amount") AndAlso
                   dr("liability_inner_amount") IsNot DBNull.Value Then
                    ' hasIn is true only when the value parses, so a non-numeric value counts the
                    ' same as a missing one.
                    hasIn = Decimal.TryParse(dr("liability_inner_amount").ToString(), lInner)
                End If

                If dr.Table.Columns.Contains("liability_amount") AndAlso
                   dr("liability_amount") IsNot DBNull.Value Then
                    hasOut = Decimal.TryParse(dr("liability_amount").ToString(), lOuter)
                End If

                ' Only include if non-zero
                If (hasIn AndAlso Math.Abs(lInner) > 0.0001D) OrElse
                  (hasOut AndAlso Math.Abs(lOuter) > 0.0001D) Then
                    ' The item is kept only when at least one parsed amount exceeds 0.0001 in
                    ' size; inner 0.00005 with a null outer is dropped. The strings are formatted
                    ' from the raw cell, so -250 shows as "(250.00)".
                    liabItems.Add(New BalanceSideItem With {
                        .Particulars = lPart,
                        .InnerStr = If(hasIn, FormatMoney(dr("liability_inner_amount")), ""),
                        .OuterStr = If(hasOut, FormatMoney(dr("liability_amount")), ""),
                        .LineNo = If(dr.Table.Columns.Contains("line_no") AndAlso dr("line_no") IsNot DBNull.Value, dr("line_no").ToString(), ""),
                        .GroupName = If(dr.Table.Columns.Contains("liability_group_name") AndAlso dr("liability_group_name") IsNot DBNull.Value, dr("liability_group_name").ToString(), ""),
                        .LedgerName = If(dr.Table.Columns.Contains("liability_ledger_name") AndAlso dr("liability_ledger_name") IsNot DBNull.Value, dr("liability_ledger_name").ToString(), ""),
                        .HasInner = hasIn,
                        .HasOuter = hasOut,
                        .SourceRow = dr
                    })
                End If
            End If

            ' Asset sub-row
            Dim aPart As String = ""
            ' Mirrors the liability rules for the asset side, using the asset_* columns.
            If isAr AndAlso dr.Table.Columns.Contains("asset_particulars_ar") AndAlso
               dr("asset_particulars_ar") IsNot DBNull.Value AndAlso
               Not String.IsNullOrWhiteSpace(dr("asset_particulars_ar").ToString()) Then
                aPart = dr("asset_particulars_ar").ToString()
            ElseIf dr.Table.Columns.Contains("asset_particulars") AndAlso
                   dr("asset_particulars") IsNot DBNull.Value Then
                aPart = dr("asset_particulars").ToString()
            End If

            If Not String.IsNullOrWhiteSpace(aPart) Then
                Dim aInner As Decimal = 0
                Dim aOuter As Decimal = 0
                Dim hasIn As Boolean = False
                Dim hasOut As Boolean = False

                If dr.Table.Columns.Contains("asset_inner_amount") AndAlso
                   dr("asset_inner_amount") IsNot DBNull.Value Then
                    ' As on the liability side, parse success alone sets the flag; a parsed zero
                    ' still counts as present when styling.
                    hasIn = Decimal.TryParse(dr("asset_inner_amount").ToString(), aInner)
                End If

                If dr.Table.Columns.Contains("asset_amount") AndAlso
                   dr("asset_amount") IsNot DBNull.Value Then
                    hasOut = Decimal.TryParse(dr("asset_amount").ToString(), aOuter)
                End If

                ' Same 0.0001 threshold as the liability side.
                If (hasIn AndAlso Math.Abs(aInner) > 0.0001D) OrElse
                  (hasOut AndAlso Math.Abs(aOuter) > 0.0001D) Then
                    assetItems.Add(New BalanceSideItem With {
                        .Particulars = aPart,
                        .InnerStr = If(hasIn, FormatMoney(dr("asset_inner_amount")), ""),
                        .OuterStr = If(hasOut, FormatMoney(dr("asset_amount")), ""),
                        .LineNo = If(dr.Table.Columns.Contains("line_no") AndAlso dr("line_no") IsNot DBNull.Value, dr("line_no").ToString(), ""),
                        .GroupName = If(dr.Table.Columns.Contains("asset_group_name") AndAlso dr("asset_group_name") IsNot DBNull.Value, dr("asset_group_name").ToString(), ""),
                        .LedgerName = If(dr.Table.Columns.Contains("asset_ledger_name") AndAlso dr("asset_ledger_name") IsNot DBNull.Value, dr("asset_ledger_name").ToString(), ""),
                        .HasInner = hasIn,
                        .HasOuter = hasOut,
                        .SourceRow = dr
                    })
                End If
            End If
        Next

        ' Pair them up row by row (aligned side by side)
        Dim maxRows As Integer = Math.Max(liabItems.Count, assetItems.Count)
        ' The grid gets as many rows as the longer list. With 5 liability items and 3 asset items
        ' there are 5 rows, and rows 4 and 5 have empty asset cells. The hidden line number comes
        ' from the liability item when there is one.
        For i As Integer = 0 To maxRows - 1
            Dim lItem As BalanceSideItem = If(i < liabItems.Count, liabItems(i), Nothing)
            Dim aItem As BalanceSideItem = If(i < assetItems.Count, assetItems(i), Nothing)
            ' The eleven values follow the column order built in SetupGridView.
            Dim idx As Integer = records_Gridview.Rows.Add(
                If(lItem IsNot Nothing, lItem.Particulars, ""),
                If(lItem IsNot Nothing, lItem.InnerStr, ""),
                If(lItem IsNot Nothing, lItem.OuterStr, ""),
                If(aItem IsNot Nothing, aItem.Particulars, ""),
                If(aItem IsNot Nothing, aItem.InnerStr, ""),
                If(aItem IsNot Nothing, aItem.OuterStr, ""),
                If(lItem IsNot Nothing, lItem.LineNo, If(aItem IsNot Nothing, aItem.LineNo, "")),
                If(lItem IsNot Nothing, lItem.GroupName, ""),
                If(lItem IsNot Nothing, lItem.LedgerName, ""),
                If(aItem IsNot Nothing, aItem.GroupName, ""),
                If(aItem IsNot Nothing, aItem.LedgerName, "")
            )
            ' Styling runs after the add so that row.Index is known for the alternating
            ' background.
            StylePairedRow(records_Gridview.Rows(idx), lItem, aItem)
        Next

        ' Add total rows
        If dt.Rows.Count > 0 Then
            ' A total row is added whenever the table has rows, even if every item was filtered
            ' out. Both sides use the same label.
            Dim totLabel As String = If(isAr, "الإجمالي", "TOTAL")
            Dim totLabelA As String = If(isAr, "الإجمالي", "TOTAL")
            ' Zero shows as "0.00". Any other value uses N2 with the current culture's separators,
            ' so a negative total shows a minus sign rather than the parentheses FormatMoney
            ' produces.
            Dim liabTotStr As String = If(liabTotal = 0, "0.00", liabTotal.ToString("N2"))
            Dim assetTotStr As String = If(assetTotal = 0, "0.00", assetTotal.ToString("N2"))

            ' The subtotal and hidden cells of the total row are empty strings.
            Dim tIdx As Integer = records_Gridview.Rows.Add(
                totLabel, "", liabTotStr,
                totLabelA, "", assetTotStr,
                "", "", "", "", "")

            Dim row As DataGridViewRow = records_Gridview.Rows(tIdx)
            ' These row-level styles override the striping and default fonts for the total row
            ' only.
            row.Height = 32
            row.DefaultCellStyle.Font = New Font(records_Gridview.Font.FontFamily, 10, FontStyle.Bold)
            row.DefaultCellStyle.BackColor = Color.FromArgb(226, 232, 240)
            row.DefaultCellStyle.ForeColor = Color.FromArgb(15, 23, 42)
            row.DefaultCellStyle.SelectionBackColor = Color.FromArgb(203, 213, 225)
            row.DefaultCellStyle.SelectionForeColor = Color.FromArgb(15, 23, 42)
        End If

        records_Gridview.ResumeLayout()
        ' Leaves no row highlighted after a reload.
        records_Gridview.ClearSelection()
    End Sub

    ''' <summary>
    ''' Styles each half of a paired row according to what its item holds. An amount without a
    ''' subtotal gets a bold heading look, with separate colours for names containing the
    ''' profit-and-loss or difference wording. A subtotal with no ledger name gets bold group
    ''' styling. Anything else gets plain ledger styling. The name checks use case-sensitive
    ''' substring matching.
    ''' </summary>
    Private Sub StylePairedRow(row As DataGridViewRow, lItem As BalanceSideItem, aItem As BalanceSideItem)
        ' Odd indexes get the light stripe and even ones white, so the first row is white.
        If row.Index Mod 2 = 1 Then
            row.DefaultCellStyle.BackColor = Color.FromArgb(248, 250, 252)
        Else
            row.DefaultCellStyle.BackColor = Color.White
        End If

        ' ── Liability side styling ──
        If lItem IsNot Nothing AndAlso Not String.IsNullOrEmpty(lItem.Particulars) Then
            Dim lName As String = lItem.Particulars.Trim()
            ' Both flags mean parse success, so an item whose amount parsed and whose subtotal is
            ' absent lands here even if its amount is zero.
            If lItem.HasOuter AndAlso Not lItem.HasInner Then
                row.Cells("col_liab_particulars").Style.Font = New Font(records_Gridview.Font.FontFamily, 9.5F, FontStyle.Bold)
                row.Cells("col_liab_outer").Style.Font = New Font(records_Gridview.Font.FontFamily, 9.5F, FontStyle.Bold)
                ' Contains is ordinal and case-sensitive, so "profit and loss" in lower case falls
                ' to the generic heading colours.
                If lName.Contains("Profit and Loss") OrElse lName.Contains("الأرباح والخسائر") Then
                    row.Cells("col_liab_particulars").Style.BackColor = Color.FromArgb(254, 249, 195)
                    row.Cells("col_liab_outer").Style.BackColor = Color.FromArgb(254, 249, 195)
                    row.Cells("col_liab_particulars").Style.ForeColor = Color.FromArgb(133, 77, 14)
                    row.Cells("col_liab_outer").Style.ForeColor = Color.FromArgb(133, 77, 14)
                ElseIf lName.Contains("Difference") OrElse lName.Contains("فرق الأرصدة") Then
                    row.Cells("col_liab_particulars").Style.Font = New Font(records_Gridview.Font.FontFamily, 9, FontStyle.Bold Or FontStyle.Italic)
                    row.Cells("col_liab_particulars").Style.ForeColor = Color.FromArgb(185, 28, 28)
                    row.Cells("col_liab_outer").Style.ForeColor = Color.FromArgb(185, 28, 28)
                Else
                    row.Cells("col_liab_particulars").Style.BackColor = Color.FromArgb(254, 243, 199)
                    row.Cells("col_liab_outer").Style.BackColor = Color.FromArgb(254, 243, 199)
                    row.Cells("col_liab_particulars").Style.ForeColor = Color.FromArgb(120, 53, 15)
                    row.Cells("col_liab_outer").Style.ForeColor = Color.FromArgb(120, 53, 15)
                End If
            ElseIf String.IsNullOrEmpty(lItem.LedgerName) AndAlso lItem.HasInner Then
                row.Cells("col_liab_particulars").Style.Font = New Font(records_Gridview.Font.FontFamily, 9, FontStyle.Bold)
                row.Cells("col_liab_inner").Style.Font = New Font(records_Gridview.Font.FontFamily, 9, FontStyle.Bold)
                row.Cells("col_liab_particulars").Style.ForeColor = Color.FromArgb(30, 41, 59)
                row.Cells("col_liab_inner").Style.ForeColor = Color.FromArgb(30, 41, 59)
            Else
                row.Cells("col_liab_particulars").Style.Font = New Font(records_Gridview.Font.FontFamily, 9, FontStyle.Regular)
                row.Cells("col_liab_particulars").Style.ForeColor = Color.FromArgb(71, 85, 105)
                row.Cells("col_liab_inner").Style.ForeColor = Color.FromArgb(71, 85, 105)
            End If
        End If

        ' ── Asset side styling ──
        If aItem IsNot Nothing AndAlso Not String.IsNullOrEmpty(aItem.Particulars) Then
            Dim aName As String = aItem.Particulars.Trim()
            If aItem.HasOuter AndAlso Not aItem.HasInner Then
                row.Cells("col_asset_particulars").Style.Font = New Font(records_Gridview.Font.FontFamily, 9.5F, FontStyle.Bold)
                row.Cells("col_asset_outer").Style.Font = New Font(records_Gridview.Font.FontFamily, 9.5F, FontStyle.Bold)
                If aName.Contains("Profit and Loss") OrElse aName.Contains("الأرباح والخسائر") Then
                    row.Cells("col_asset_particulars").Style.BackColor = Color.FromArgb(254, 249, 195)
                    row.Cells("col_asset_outer").Style.BackColor = Color.FromArgb(254, 249, 195)
                    row.Cells("col_asset_particulars").Style.ForeColor = Color.FromArgb(133, 77, 14)
                    row.Cells("col_asset_outer").Style.ForeColor = Color.FromArgb(133, 77, 14)
                ElseIf aName.Contains("Difference") OrElse aName.Contains("فرق الأرصدة") Then
                    row.Cells("col_asset_particulars").Style.Font = New Font(records_Gridview.Font.FontFamily, 9, FontStyle.Bold Or FontStyle.Italic)
                    row.Cells("col_asset_particulars").Style.ForeColor = Color.FromArgb(185, 28, 28)
                    row.Cells("col_asset_outer").Style.ForeColor = Color.FromArgb(185, 28, 28)
                Else
                    row.Cells("col_asset_particulars").Style.BackColor = Color.FromArgb(240, 253, 244)
                    row.Cells("col_asset_outer").Style.BackColor = Color.FromArgb(240, 253, 244)
                    row.Cells("col_asset_particulars").Style.ForeColor = Color.FromArgb(20, 83, 45)
                    row.Cells("col_asset_outer").Style.ForeColor = Color.FromArgb(20, 83, 45)
                End If
            ElseIf String.IsNullOrEmpty(aItem.LedgerName) AndAlso aItem.HasInner Then
                row.Cells("col_asset_particulars").Style.Font = New Font(records_Gridview.Font.FontFamily, 9, FontStyle.Bold)
                row.Cells("col_asset_inner").Style.Font = New Font(records_Gridview.Font.FontFamily, 9, FontStyle.Bold)
                row.Cells("col_asset_particulars").Style.ForeColor = Color.FromArgb(30, 41, 59)
                row.Cells("col_asset_inner").Style.ForeColor = Color.FromArgb(30, 41, 59)
            Else
                row.Cells("col_asset_particulars").Style.Font = New Font(records_Gridview.Font.FontFamily, 9, FontStyle.Regular)
                row.Cells("col_asset_particulars").Style.ForeColor = Color.FromArgb(71, 85, 105)
                row.Cells("col_asset_inner").Style.ForeColor = Color.FromArgb(71, 85, 105)
            End If
        End If
    End Sub


    ' ── Single-row styling ──
    Private Sub StyleBalanceSheetRow(row As DataGridViewRow, dr As DataRow)
        ' Classifies the sides from the raw DataRow instead of from parsed flags: a side counts as
        ' present when its cell is not DBNull, whether or not it parses or is zero. The
        ' particulars are read back from cells already filled in the row, and the
        ' null-conditionals turn an empty cell into Nothing.
        Dim lPartStr As String = row.Cells("col_liab_particulars").Value?.ToString()?.Trim()
        Dim aPartStr As String = row.Cells("col_asset_particulars").Value?.ToString()?.Trim()

        ' The amount column must be present and non-null, and the subtotal column must be absent
        ' or null.
        Dim isLiabOnly As Boolean =
            dr.Table.Columns.Contains("liability_amount") AndAlso
            dr("liability_amount") IsNot DBNull.Value AndAlso
            (Not dr.Table.Columns.Contains("liability_inner_amount") OrElse
             dr("liability_inner_amount") Is DBNull.Value)

        ' Any non-null subtotal counts. It is combined with an empty ledger name in the ElseIf
        ' below.
        Dim isLiabGroup As Boolean =
            dr.Table.Columns.Contains("liability_inner_amount") AndAlso
            dr("liability_inner_amount") IsNot DBNull.Value

        Dim isAssetOnly As Boolean =
            dr.Table.Columns.Contains("asset_amount") AndAlso
            dr("asset_amount") IsNot DBNull.Value AndAlso
            (Not dr.Table.Columns.Contains("asset_inner_amount") OrElse
             dr("asset_inner_amount") Is DBNull.Value)

        Dim isAssetGroup As Boolean =
            dr.Table.Columns.Contains("asset_inner_amount") AndAlso
            dr("asset_inner_amount") IsNot DBNull.Value

        ' The ledger name is trimmed, so a whitespace-only name counts as empty and the side can
        ' be treated as a group.
        Dim liabLedger As String =
            If(dr.Table.Columns.Contains("liability_ledger_name") AndAlso dr("liability_ledger_name") IsNot DBNull.Value,
               dr("liability_ledger_name").ToString().Trim(), "")

        Dim assetLedger As String =
            If(dr.Table.Columns.Contains("asset_ledger_name") AndAlso dr("asset_ledger_name") IsNot DBNull.Value,
               dr("asset_ledger_name").ToString().Trim(), "")

        ' Same striping rule as StylePairedRow.
        If row.Index Mod 2 = 1 Then
            row.DefaultCellStyle.BackColor = Color.FromArgb(248, 250, 252)
        Else
            row.DefaultCellStyle.BackColor = Color.White
        End If

        ' ── Liability side styling ──
        If Not String.IsNullOrEmpty(lPartStr) Then
            ' Same three-way rule as StylePairedRow, driven by the DataRow flags computed above.
            If isLiabOnly Then
                row.Cells("col_liab_particulars").Style.Font = New Font(records_Gridview.Font.FontFamily, 9.5F, FontStyle.Bold)
                row.Cells("col_liab_outer").Style.Font = New Font(records_Gridview.Font.FontFamily, 9.5F, FontStyle.Bold)
                If lPartStr.Contains("Profit and Loss") OrElse lPartStr.Contains("الأرباح والخسائر") Then
                    row.Cells("col_liab_particulars").Style.BackColor = Color.FromArgb(254, 249, 195)
                    row.Cells("col_liab_outer").Style.BackColor = Color.FromArgb(254, 249, 195)
                    row.Cells("col_liab_particulars").Style.ForeColor = Color.FromArgb(133, 77, 14)
                    row.Cells("col_liab_outer").Style.ForeColor = Color.FromArgb(133, 77, 14)
                ElseIf lPartStr.Contains("Difference") OrElse lPartStr.Contains("فرق الأرصدة") Then
                    row.Cells("col_liab_particulars").Style.Font = New Font(records_Gridview.Font.FontFamily, 9, FontStyle.Bold Or FontStyle.Italic)
                    row.Cells("col_liab_particulars").Style.ForeColor = Color.FromArgb(185, 28, 28)
                    row.Cells("col_liab_outer").Style.ForeColor = Color.FromArgb(185, 28, 28)
                Else
                    row.Cells("col_liab_particulars").Style.BackColor = Color.FromArgb(254, 243, 199)
                    row.Cells("col_liab_outer").Style.BackColor = Color.FromArgb(254, 243, 199)
                    row.Cells("col_liab_particulars").Style.ForeColor = Color.FromArgb(120, 53, 15)
                    row.Cells("col_liab_outer").Style.ForeColor = Color.FromArgb(120, 53, 15)
                End If
            ElseIf String.IsNullOrEmpty(liabLedger) AndAlso isLiabGroup Then
                row.Cells("col_liab_particulars").Style.Font = New Font(records_Gridview.Font.FontFamily, 9, FontStyle.Bold)
                row.Cells("col_liab_inner").Style.Font = New Font(records_Gridview.Font.FontFamily, 9, FontStyle.Bold)
                row.Cells("col_liab_particulars").Style.ForeColor = Color.FromArgb(30, 41, 59)
                row.Cells("col_liab_inner").Style.ForeColor = Color.FromArgb(30, 41, 59)
            Else
                row.Cells("col_liab_particulars").Style.Font = New Font(records_Gridview.Font.FontFamily, 9, FontStyle.Regular)
                row.Cells("col_liab_particulars").Style.ForeColor = Color.FromArgb(71, 85, 105)
                row.Cells("col_liab_inner").Style.ForeColor = Color.FromArgb(71, 85, 105)
            End If
        End If

        ' ── Asset side styling ──
        If Not String.IsNullOrEmpty(aPartStr) Then
            ' Asset side of the same rule, with the green palette for headings.
            If isAssetOnly Then
                row.Cells("col_asset_particulars").Style.Font = New Font(records_Gridview.Font.FontFamily, 9.5F, FontStyle.Bold)
                row.Cells("col_asset_outer").Style.Font = New Font(records_Gridview.Font.FontFamily, 9.5F, FontStyle.Bold)
                If aPartStr.Contains("Profit and Loss") OrElse aPartStr.Contains("الأرباح والخسائر") Then
                    row.Cells("col_asset_particulars").Style.BackColor = Color.FromArgb(254, 249, 195)
                    row.Cells("col_asset_outer").Style.BackColor = Color.FromArgb(254, 249, 195)
                    row.Cells("col_asset_particulars").Style.ForeColor = Color.FromArgb(133, 77, 14)
                    row.Cells("col_asset_outer").Style.ForeColor = Color.FromArgb(133, 77, 14)
                ElseIf aPartStr.Contains("Difference") OrElse aPartStr.Contains("فرق الأرصدة") Then
                    row.Cells("col_asset_particulars").Style.Font = New Font(records_Gridview.Font.FontFamily, 9, FontStyle.Bold Or FontStyle.Italic)
                    row.Cells("col_asset_particulars").Style.ForeColor = Color.FromArgb(185, 28, 28)
                    row.Cells("col_asset_outer").Style.ForeColor = Color.FromArgb(185, 28, 28)
                Else
                    row.Cells("col_asset_particulars").Style.BackColor = Color.FromArgb(240, 253, 244)
                    row.Cells("col_asset_outer").Style.BackColor = Color.FromArgb(240, 253, 244)
                    row.Cells("col_asset_particulars").Style.ForeColor = Color.FromArgb(20, 83, 45)
                    row.Cells("col_asset_outer").Style.ForeColor = Color.FromArgb(20, 83, 45)
                End If
            ElseIf String.IsNullOrEmpty(assetLedger) AndAlso isAssetGroup Then
                row.Cells("col_asset_particulars").Style.Font = New Font(records_Gridview.Font.FontFamily, 9, FontStyle.Bold)
                row.Cells("col_asset_inner").Style.Font = New Font(records_Gridview.Font.FontFamily, 9, FontStyle.Bold)
                row.Cells("col_asset_particulars").Style.ForeColor = Color.FromArgb(30, 41, 59)
                row.Cells("col_asset_inner").Style.ForeColor = Color.FromArgb(30, 41, 59)
            Else
                row.Cells("col_asset_particulars").Style.Font = New Font(records_Gridview.Font.FontFamily, 9, FontStyle.Regular)
                row.Cells("col_asset_particulars").Style.ForeColor = Color.FromArgb(71, 85, 105)
                row.Cells("col_asset_inner").Style.ForeColor = Color.FromArgb(71, 85, 105)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Null, DBNull and unparsable values give "". Negatives are wrapped in parentheses without a
    ''' sign: -1234.5 gives "(1,234.50)" and 1234.5 gives "1,234.50" under a culture that groups
    ''' with commas. Parsing goes through ToString with the current culture.
    ''' </summary>
    Private Function FormatMoney(val As Object) As String
        If val Is Nothing OrElse val Is DBNull.Value Then Return ""
        Dim d As Decimal = 0
        If Decimal.TryParse(val.ToString(), d) Then
            If d < 0 Then
                Return "(" & Math.Abs(d).ToString("N2") & ")"
            Else
                Return d.ToString("N2")
            End If
        End If
        Return ""
    End Function

#End Region

#Region "Data Loading"

    ''' <summary>
    ''' Validates the range, prepares the database, queries and fills the grid. All failures end in
    ''' one error box, and the cursor is reset in Finally, including after the early validation
    ''' exit.
    ''' </summary>
    Public Sub LoadBalanceSheetData()
        Try
            If fromdate.Value.Date > todate.Value.Date Then
                Dim errMsg As String = If(language = "AR",
                    "تاريخ البداية لا يمكن أن يكون بعد تاريخ النهاية!",
                    "From Date cannot be later than To Date!")
                MessageBox.Show(errMsg, "Validation", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                fromdate.Focus()
                Exit Sub
            End If

            Me.Cursor = Cursors.WaitCursor
            ' Makes sure the procedure exists with a @financialYear parameter before the first
            ' query.
            EnsureStoredProcedureExists()

            ' Called on every load before the query. An exception from it falls to the Catch below
            ' and aborts the load.
            ClassPayrollAccounting.SyncMissingVouchers()

            ' Val turns an empty or non-numeric id into 0, which GetBalanceSheetData sends as
            ' DBNull.
            Dim cId As Integer = CInt(Val(CompanyId))
            Dim bId As Integer = CInt(Val(BranchId))

            ' Passing -1 for closing stock makes GetBalanceSheetData send DBNull for
            ' @closingStock.
            Dim dt As DataTable = GetBalanceSheetData(fromdate.Value, todate.Value, cId, bId, -1D)

            ' A Nothing result or a result with no columns triggers one rebuild of both procedures
            ' and a single retry. lastLoadError is cleared first so that only the retry's failure
            ' can be rethrown.
            If dt Is Nothing OrElse dt.Columns.Count = 0 Then
                Dim updater As New UpdateClass9StoreProceedures()
                updater.sp_Balance_Sheet()
                updater.sp_Balance_Sheet_Summary()
                lastLoadError = Nothing
                dt = GetBalanceSheetData(fromdate.Value, todate.Value, cId, bId, -1D)
            End If

            ' The grid is refilled before any rethrow, so after a failure it is empty rather than
            ' showing stale figures.
            PopulateGrid(dt)
            If dt Is Nothing AndAlso lastLoadError IsNot Nothing Then Throw lastLoadError

        Catch ex As Exception
            MessageBox.Show("Error loading Balance Sheet report: " & ex.Message,
                            "Report Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub EnsureStoredProcedureExists()
        Try
            Dim probe As String = "SELECT OBJECT_DEFINITION(OBJECT_ID(N'[dbo].[sp_Balance_Sheet]')) AS def"
            Dim probeTable As DataTable = obj.gettable(probe)
            Dim needsCreate As Boolean = (probeTable Is Nothing OrElse probeTable.Rows.Count = 0 OrElse
                                  IsDBNull(probeTable.Rows(0)("def")))
            If Not needsCreate Then
                Dim existingDef As String = probeTable.Rows(0)("def").ToString()
                ' The match is case-insensitive and only looks for the text anywhere in the
                ' definition.
                If existingDef.IndexOf("@financialYear", StringComparison.OrdinalIgnoreCase) < 0 Then needsCreate = True
            End If
            If needsCreate Then
                Dim updater As New UpdateClass9StoreProceedures()
                updater.sp_Balance_Sheet()
                updater.sp_Balance_Sheet_Summary()
            End If
        Catch
        End Try
    End Sub

#End Region

#Region "Report Show"

    ''' <summary>
    ''' Loads a template by language, falls back to the other language's file, fills its parameters
    ''' and shows it in the shared report form's viewer. Errors in any step show a single message
    ''' box.
    ''' </summary>
    Public Sub reportshow()
        Try
            Dim reportDoc As New CrystalDecisions.CrystalReports.Engine.ReportDocument()
            Dim rptPath As String = ""

            If language = "AR" Then
                rptPath = IO.Path.Combine(Application.StartupPath, "reports", "balanceSheet_ar.rpt")
            Else
                rptPath = IO.Path.Combine(Application.StartupPath, "reports", "balanceSheet_en.rpt")
            End If

            ' The English file is tried first, then the Arabic one. If neither exists the path in
            ' the message is the one for the current language.
            If Not IO.File.Exists(rptPath) Then
                Dim enPath As String = IO.Path.Combine(Application.StartupPath, "reports", "balanceSheet_en.rpt")
                Dim arPath As String = IO.Path.Combine(Application.StartupPath, "reports", "balanceSheet_ar.rpt")
                If IO.File.Exists(enPath) Then
                    rptPath = enPath
                ElseIf IO.File.Exists(arPath) Then
                    rptPath = arPath
                Else
                    Dim errMsg As String = If(language = "AR",
                        "ملف تقرير الميزانية العمومية غير موجود في: " & rptPath,
                        "Balance Sheet report template not found at: " & rptPath)
                    MessageBox.Show(errMsg, "Report File Missing", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    reportDoc.Dispose()
                    Exit Sub
                End If
            End If

            ' The template must be loaded before the logon and parameters can be applied to it.
            reportDoc.Load(rptPath)
            ClassCrystalReport.ApplyReportLogon(reportDoc)

            ' The report form is the default instance from My.Forms, so its viewer is reused on
            ' every call and the report shown before is handed to CloseShownReport first.
            ClassCrystalReport.CloseShownReport(My.Forms.report.CrystalReportViewer1, reportDoc)

            ' Re-read here so the report uses the current session year rather than the value taken
            ' at form load.
            FinancialYearId = CInt(Val(Class_sharedData.financialYear))

            Dim fromDateStr As String = fromdate.Value.ToString("yyyy-MM-dd")
            Dim toDateStr As String = todate.Value.ToString("yyyy-MM-dd")
            Dim cId As Integer = CInt(Val(CompanyId))
            Dim bId As Integer = CInt(Val(BranchId))

            ' These go through SetReportParamIfExists, which matches names with or without "@" and
            ' skips names the template lacks. The date strings become DateTime values when the
            ' template declares date parameters.
            SetReportParamIfExists(reportDoc, "@fromDate", fromDateStr)
            SetReportParamIfExists(reportDoc, "@toDate", toDateStr)
            SetReportParamIfExists(reportDoc, "@company", cId)
            SetReportParamIfExists(reportDoc, "@branch", bId)
            SetReportParamIfExists(reportDoc, "@closingStock", 0.0R)
            SetReportParamIfExists(reportDoc, "@financialYear", FinancialYearId)
            ' Set directly, unlike the parameters above, using the pickers' display text as
            ' formatted by ApplyDateFormat.
            reportDoc.SetParameterValue("from_date", fromdate.Text)
            reportDoc.SetParameterValue("to_date", todate.Text)

            ' Clears any record filter left on the shared viewer by an earlier report.
            My.Forms.report.CrystalReportViewer1.SelectionFormula = ""

            My.Forms.report.CrystalReportViewer1.RefreshReport()
            My.Forms.report.CrystalReportViewer1.ReportSource = reportDoc

            ' Drill-down is turned off and the report form is shown and brought to the front even
            ' if it was already open.
            My.Forms.report.CrystalReportViewer1.Visible = True
            My.Forms.report.CrystalReportViewer1.EnableDrillDown = False
            My.Forms.report.Show()
            My.Forms.report.BringToFront()

        Catch ex As Exception
            MessageBox.Show("Error opening Balance Sheet report: " & ex.Message,
                     "Report Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub SetReportParamIfExists(doc As CrystalDecisions.CrystalReports.Engine.ReportDocument,
                                       paramName As String, val As Object)
        Try
            If doc Is Nothing OrElse doc.DataDefinition Is Nothing OrElse doc.DataDefinition.ParameterFields Is Nothing Then Return
            Dim cleanName As String = paramName.TrimStart("@"c)
            For Each fld As CrystalDecisions.CrystalReports.Engine.ParameterFieldDefinition In doc.DataDefinition.ParameterFields
                Dim fName As String = fld.ParameterFieldName.TrimStart("@"c)
                If String.Equals(fName, cleanName, StringComparison.OrdinalIgnoreCase) Then
                    Try
                        ' Date and date-time parameters given a string are parsed first, so the
                        ' yyyy-MM-dd strings from reportshow arrive as DateTime values. If parsing
                        ' fails the raw string is used below.
                        If (fld.ParameterValueKind = CrystalDecisions.Shared.ParameterValueKind.DateParameter OrElse
                        fld.ParameterValueKind = CrystalDecisions.Shared.ParameterValueKind.DateTimeParameter) AndAlso
                       TypeOf val Is String Then
                            Dim d As DateTime
                            If DateTime.TryParse(CStr(val), d) Then
                                doc.SetParameterValue(fld.ParameterFieldName, d)
                                Return
                            End If
                        End If
                        ' Nothing is sent as an empty string.
                        doc.SetParameterValue(fld.ParameterFieldName, If(val IsNot Nothing, val, ""))
                    Catch
                        ' If setting the converted value throws, the raw value is tried once; a
                        ' second failure is caught by the outer Try.
                        doc.SetParameterValue(fld.ParameterFieldName, val)
                    End Try
                    Return
                End If
            Next
        Catch
        End Try
    End Sub


#End Region

#Region "Stored Procedure Calls"

    ''' <summary>
    ''' Fills the shared command for sp_Balance_Sheet and runs it. Dates are sent as yyyy-MM-dd
    ''' strings, so times are dropped. Company or branch values of 0 or less become DBNull, a
    ''' negative closing stock becomes DBNull, and the financial year comes from the FinancialYearId
    ''' field rather than a parameter. On failure the exception is stored in lastLoadError and
    ''' Nothing is returned.
    ''' </summary>
    Public Function GetBalanceSheetData(fromDateVal As Date, toDateVal As Date,
                                        Optional compId As Integer = 1, Optional brId As Integer = 1,
                                        Optional closingStockVal As Decimal = -1) As DataTable
        Try
            ' The command is shared through obj, so the parameters left by the previous call must
            ' be cleared first.
            obj.cmd.Parameters.Clear()
            obj.cmd.CommandType = CommandType.StoredProcedure
            obj.cmd.CommandText = "sp_Balance_Sheet"
            obj.cmd.Parameters.AddWithValue("@fromDate", fromDateVal.ToString("yyyy-MM-dd"))
            obj.cmd.Parameters.AddWithValue("@toDate", toDateVal.ToString("yyyy-MM-dd"))
            obj.cmd.Parameters.AddWithValue("@company", If(compId > 0, CType(compId, Object), DBNull.Value))
            obj.cmd.Parameters.AddWithValue("@branch", If(brId > 0, CType(brId, Object), DBNull.Value))
            If closingStockVal >= 0 Then
                obj.cmd.Parameters.AddWithValue("@closingStock", CType(closingStockVal, Object))
            Else
                obj.cmd.Parameters.AddWithValue("@closingStock", DBNull.Value)
            End If
            obj.cmd.Parameters.AddWithValue("@financialYear", If(FinancialYearId > 0, CType(FinancialYearId, Object), DBNull.Value))
            Return obj.gettablestore("sp_Balance_Sheet")
        Catch ex As Exception
            lastLoadError = ex
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same parameter rules as GetBalanceSheetData but against sp_Balance_Sheet_Summary. On failure
    ''' it returns Nothing without recording lastLoadError.
    ''' </summary>
    Public Function GetBalanceSheetSummary(fromDateVal As Date, toDateVal As Date,
                                           Optional compId As Integer = 1, Optional brId As Integer = 1,
                                           Optional closingStockVal As Decimal = -1) As DataTable
        Try
            obj.cmd.Parameters.Clear()
            obj.cmd.CommandType = CommandType.StoredProcedure
            obj.cmd.CommandText = "sp_Balance_Sheet_Summary"
            obj.cmd.Parameters.AddWithValue("@fromDate", fromDateVal.ToString("yyyy-MM-dd"))
            obj.cmd.Parameters.AddWithValue("@toDate", toDateVal.ToString("yyyy-MM-dd"))
            obj.cmd.Parameters.AddWithValue("@company", If(compId > 0, CType(compId, Object), DBNull.Value))
            obj.cmd.Parameters.AddWithValue("@branch", If(brId > 0, CType(brId, Object), DBNull.Value))

            If closingStockVal >= 0 Then
                obj.cmd.Parameters.AddWithValue("@closingStock", CType(closingStockVal, Object))
            Else
                obj.cmd.Parameters.AddWithValue("@closingStock", DBNull.Value)
            End If

            obj.cmd.Parameters.AddWithValue("@financialYear", If(FinancialYearId > 0, CType(FinancialYearId, Object), DBNull.Value))

            Return obj.gettablestore("sp_Balance_Sheet_Summary")
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

#End Region

    ''' <summary>
    ''' One side of one source row that passed the non-zero filter in PopulateGrid. The amounts are
    ''' already formatted for display, and HasInner/HasOuter record whether each amount parsed,
    ''' which StylePairedRow uses to choose heading, group or detail styling. SourceRow keeps the
    ''' DataRow the item came from.
    ''' </summary>
    Private Class BalanceSideItem
        Public Property Particulars As String = ""
        Public Property InnerStr As String = ""
        Public Property OuterStr As String = ""
        Public Property LineNo As String = ""
        Public Property GroupName As String = ""
        Public Property LedgerName As String = ""
        Public Property HasInner As Boolean = False
        Public Property HasOuter As Boolean = False
        Public Property SourceRow As DataRow
    End Class
End Class
