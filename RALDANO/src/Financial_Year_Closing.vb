''' <summary>
''' A Windows Forms screen that closes the active financial year and opens the next one. On load it
''' prepares the schema, fills the retained-earnings ledger list, reads the active year, proposes
''' the next year's dates, shows a closing preview, and fills the history and closing-voucher grids.
''' The three private fields hold the active year. LoadActiveYearAndPreview fills them and
''' btnCloseYear_Click uses them, so the preview must load before a close can run. After a
''' successful close, both the preview and the history are reloaded so the new active year replaces
''' the old one.
''' </summary>
Public Class Financial_Year_Closing
    ''' <summary>
    ''' Stays 0 until an active year is read; btnCloseYear_Click treats any value of 0 or less as no
    ''' year to close.
    ''' </summary>
    Private _activeYearId As Integer = 0
    Private _activeStartDate As Date
    Private _activeEndDate As Date

    Private Sub Financial_Year_Closing_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadInitialData()
    End Sub

    ''' <summary>
    ''' One Try covers every step, so an exception at any step shows one message and skips the steps
    ''' after it (for example, a preview failure leaves the history grids unfilled).
    ''' </summary>
    Private Sub LoadInitialData()
        Try
            ' Ensure the required schema exists
            ClassFinancialYearClosing.EnsureSchema()

            ' Load Retained Earnings Ledgers combo box
            Dim ledgersDt As DataTable = ClassFinancialYearClosing.GetRetainedEarningsLedgers()
            ' SelectedValue, read later in btnCloseYear_Click, comes from the Id column named
            ' here; the list shows ledger_name.
            cboRetainedLedger.DataSource = ledgersDt
            cboRetainedLedger.DisplayMember = "ledger_name"
            cboRetainedLedger.ValueMember = "Id"

            ' Load active financial year & Closing Preview
            LoadActiveYearAndPreview()

            ' Load financial year history and closing vouchers grids
            LoadHistory()
        Catch ex As Exception
            MessageBox.Show("Error loading Financial Year Closing screen: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub LoadActiveYearAndPreview()
        Dim activeRow As DataRow = ClassFinancialYearClosing.GetActiveFinancialYear()

        ' With no active year, the close button is disabled and the preview labels and grids are
        ' left as they were.
        If activeRow Is Nothing Then
            lblActiveYear.Text = "Active Year: None Found"
            btnCloseYear.Enabled = False
            Return
        End If

        _activeYearId = CInt(activeRow("id"))
        _activeStartDate = CDate(activeRow("start_date"))
        _activeEndDate = CDate(activeRow("end_date"))

        lblActiveYear.Text = $"Active Year (ID {_activeYearId}): {_activeStartDate:yyyy-MM-dd}  to  {_activeEndDate:yyyy-MM-dd}"

        ' Auto-populate next financial year dates (Next Year Start = Active End Date + 1 day; Next Year End = Next Year Start + 1 year - 1 day)
        Dim nextStart As Date = _activeEndDate.AddDays(1)
        ' The proposed year is one day short of a full year from the new start. If the active year
        ' ends on a month's last day, the new year starts on the 1st of the next month and ends
        ' the day before the same date a year later. A start of 29 February becomes 28 February
        ' after AddYears, giving an end of 27 February.
        Dim nextEnd As Date = nextStart.AddYears(1).AddDays(-1)
        ' These are only defaults; the user can edit the pickers, and their values at click time
        ' are what ExecuteYearClosing receives.
        dtpNewStart.Value = nextStart
        dtpNewEnd.Value = nextEnd

        ' Retrieve Closing Preview calculations
        Dim preview As ClassFinancialYearClosing.ClosingPreviewResult = ClassFinancialYearClosing.GetClosingPreview(_activeYearId, _activeEndDate)

        ' Update summary stats display
        lblIncomeVal.Text = preview.TotalIncome.ToString("N2")
        lblExpenseVal.Text = preview.TotalExpense.ToString("N2")
        lblStockVal.Text = preview.ClosingStockValue.ToString("N2")

        ' A negative result is shown as its absolute value in parentheses, so -1234.5 shows
        ' "(1,234.50) (Loss)" under a comma-grouping culture. Exactly zero counts as profit.
        If preview.NetProfitLoss < 0 Then
            lblNetPLVal.Text = "(" & Math.Abs(preview.NetProfitLoss).ToString("N2") & ") (Loss)"
            lblNetPLVal.ForeColor = Color.FromArgb(220, 38, 38) ' Red for Loss
        Else
            lblNetPLVal.Text = preview.NetProfitLoss.ToString("N2") & " (Profit)"
            lblNetPLVal.ForeColor = Color.FromArgb(22, 163, 74) ' Green for Profit
        End If

        lblTBDiffVal.Text = preview.TrialBalanceDiff.ToString("N2")
        ' Differences under 0.01 count as balanced. A difference of 0.004 displays as "0.00" in
        ' green, while 0.01 turns red.
        If Math.Abs(preview.TrialBalanceDiff) < 0.01D Then
            lblTBDiffVal.ForeColor = Color.FromArgb(22, 163, 74) ' Green (Balanced)
        Else
            lblTBDiffVal.ForeColor = Color.FromArgb(220, 38, 38) ' Red (Unbalanced)
        End If

        ' Populate pre-closing preview grids
        dgvTempAccounts.DataSource = preview.TempAccounts
        dgvPermAccounts.DataSource = preview.PermanentAccounts
        ' Formatting runs after binding because the grid's columns exist only once a data source
        ' is set.
        FormatPreviewGrid(dgvTempAccounts)
        FormatPreviewGrid(dgvPermAccounts)

        ' Enable Close Financial Year button if closing plan is valid
        btnCloseYear.Enabled = preview.IsValid
    End Sub

    ''' <summary>
    ''' Touches only the columns that are present, so the same routine serves both preview grids
    ''' even if their column sets differ. It returns early when nothing was bound.
    ''' </summary>
    Private Sub FormatPreviewGrid(dgv As DataGridView)
        If dgv.Columns.Count = 0 Then Return
        If dgv.Columns.Contains("ledger_id") Then dgv.Columns("ledger_id").Visible = False
        If dgv.Columns.Contains("ledger_name") Then dgv.Columns("ledger_name").HeaderText = "Ledger"
        If dgv.Columns.Contains("account_group_name") Then dgv.Columns("account_group_name").HeaderText = "Account Group"
        If dgv.Columns.Contains("natureOfGroup_name") Then dgv.Columns("natureOfGroup_name").HeaderText = "Nature"
        If dgv.Columns.Contains("opening_net") Then
            dgv.Columns("opening_net").HeaderText = "Opening"
            dgv.Columns("opening_net").DefaultCellStyle.Format = "N2"
            dgv.Columns("opening_net").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End If
        If dgv.Columns.Contains("total_dr") Then
            dgv.Columns("total_dr").HeaderText = "Debit"
            dgv.Columns("total_dr").DefaultCellStyle.Format = "N2"
            dgv.Columns("total_dr").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End If
        If dgv.Columns.Contains("total_cr") Then
            dgv.Columns("total_cr").HeaderText = "Credit"
            dgv.Columns("total_cr").DefaultCellStyle.Format = "N2"
            dgv.Columns("total_cr").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End If
        If dgv.Columns.Contains("net_balance") Then
            dgv.Columns("net_balance").HeaderText = "Net Balance"
            dgv.Columns("net_balance").DefaultCellStyle.Format = "N2"
            dgv.Columns("net_balance").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End If
    End Sub

    ''' <summary>
    ''' Rebinds both the year history and the closing vouchers, then right-aligns and formats as N2
    ''' whichever amount columns exist.
    ''' </summary>
    Private Sub LoadHistory()
        dgvHistory.DataSource = ClassFinancialYearClosing.GetFinancialYears()
        If dgvHistory.Columns.Contains("net_profit_loss") Then
            dgvHistory.Columns("net_profit_loss").DefaultCellStyle.Format = "N2"
            dgvHistory.Columns("net_profit_loss").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End If
        If dgvHistory.Columns.Contains("closing_stock_value") Then
            dgvHistory.Columns("closing_stock_value").DefaultCellStyle.Format = "N2"
            dgvHistory.Columns("closing_stock_value").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End If

        dgvVouchers.DataSource = ClassFinancialYearClosing.GetClosingVouchers()
        If dgvVouchers.Columns.Contains("debit_amount") Then
            dgvVouchers.Columns("debit_amount").DefaultCellStyle.Format = "N2"
            dgvVouchers.Columns("debit_amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End If
        If dgvVouchers.Columns.Contains("credit_amount") Then
            dgvVouchers.Columns("credit_amount").DefaultCellStyle.Format = "N2"
            dgvVouchers.Columns("credit_amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End If
    End Sub

    ''' <summary>
    ''' Re-reads the active year, preview and history, but not the schema or the ledger list.
    ''' </summary>
    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        LoadActiveYearAndPreview()
        LoadHistory()
    End Sub

    Private Sub btnCloseYear_Click(sender As Object, e As EventArgs) Handles btnCloseYear.Click
        If _activeYearId <= 0 Then
            MessageBox.Show("No active Financial Year found to close.", "Validation", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        ' Val reads the leading number of the string, so a non-numeric value yields 0 and is
        ' rejected here along with a missing selection.
        If cboRetainedLedger.SelectedValue Is Nothing OrElse CInt(Val(cboRetainedLedger.SelectedValue.ToString())) <= 0 Then
            MessageBox.Show("Please select a Retained Earnings / Capital ledger.", "Validation", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        Dim retainedLedgerId As Integer = CInt(Val(cboRetainedLedger.SelectedValue.ToString()))
        ' The display text is used only in the confirmation message; the closing itself uses the
        ' numeric Id.
        Dim retainedLedgerName As String = cboRetainedLedger.Text

        Dim confirmMessage As String = $"Are you sure you want to close the Financial Year ({_activeStartDate:yyyy-MM-dd} to {_activeEndDate:yyyy-MM-dd})?{Environment.NewLine}{Environment.NewLine}" &
                                       $"• Temporary Income & Expense ledgers will be closed to '{retainedLedgerName}'.{Environment.NewLine}" &
                                       $"• Balance Sheet ledgers & Closing Stock will carry forward.{Environment.NewLine}" &
                                       $"• New Financial Year ({dtpNewStart.Value:yyyy-MM-dd} to {dtpNewEnd.Value:yyyy-MM-dd}) will be activated.{Environment.NewLine}{Environment.NewLine}" &
                                       "Recommendation: Take a database backup before proceeding."

        ' Any answer other than Yes cancels with nothing changed.
        If MessageBox.Show(confirmMessage, "Confirm Financial Year Closing", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) <> DialogResult.Yes Then
            Return
        End If

        Dim errorMessage As String = ""
        ' The result is a Boolean, and errorMessage is passed in for the call to fill with failure
        ' text. .Date drops any time of day from the picker values before they are sent.
        Dim success = ClassFinancialYearClosing.ExecuteYearClosing(_activeYearId,
                                                                  dtpNewStart.Value.Date,
                                                                  dtpNewEnd.Value.Date,
                                                                  retainedLedgerId,
                                                                  chkLockPeriod.Checked,
                                                                  txtNotes.Text,
                                                                  errorMessage)

        ' Reloading after success replaces the stored year fields with the newly active year, so a
        ' second click works on the new year.
        If success Then
            MessageBox.Show("Financial Year closed successfully and the new Financial Year is now active.", "Success", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Refresh displays and data
            LoadActiveYearAndPreview()
            LoadHistory()
        Else
            MessageBox.Show($"Financial Year closing failed: {errorMessage}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

End Class
