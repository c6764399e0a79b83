<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Financial_Year_Closing
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlHeader = New System.Windows.Forms.Panel()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblActiveYear = New System.Windows.Forms.Label()
        Me.grpConfig = New System.Windows.Forms.GroupBox()
        Me.lblRetainedLedger = New System.Windows.Forms.Label()
        Me.cboRetainedLedger = New System.Windows.Forms.ComboBox()
        Me.lblNewStart = New System.Windows.Forms.Label()
        Me.dtpNewStart = New System.Windows.Forms.DateTimePicker()
        Me.lblNewEnd = New System.Windows.Forms.Label()
        Me.dtpNewEnd = New System.Windows.Forms.DateTimePicker()
        Me.chkLockPeriod = New System.Windows.Forms.CheckBox()
        Me.lblNotes = New System.Windows.Forms.Label()
        Me.txtNotes = New System.Windows.Forms.TextBox()
        Me.pnlSummary = New System.Windows.Forms.Panel()
        Me.lblIncomeTitle = New System.Windows.Forms.Label()
        Me.lblIncomeVal = New System.Windows.Forms.Label()
        Me.lblExpenseTitle = New System.Windows.Forms.Label()
        Me.lblExpenseVal = New System.Windows.Forms.Label()
        Me.lblStockTitle = New System.Windows.Forms.Label()
        Me.lblStockVal = New System.Windows.Forms.Label()
        Me.lblNetPLTitle = New System.Windows.Forms.Label()
        Me.lblNetPLVal = New System.Windows.Forms.Label()
        Me.lblTBDiffTitle = New System.Windows.Forms.Label()
        Me.lblTBDiffVal = New System.Windows.Forms.Label()
        Me.tabPreview = New System.Windows.Forms.TabControl()
        Me.tabTempAccounts = New System.Windows.Forms.TabPage()
        Me.dgvTempAccounts = New System.Windows.Forms.DataGridView()
        Me.tabPermAccounts = New System.Windows.Forms.TabPage()
        Me.dgvPermAccounts = New System.Windows.Forms.DataGridView()
        Me.tabHistory = New System.Windows.Forms.TabPage()
        Me.dgvHistory = New System.Windows.Forms.DataGridView()
        Me.tabVouchers = New System.Windows.Forms.TabPage()
        Me.dgvVouchers = New System.Windows.Forms.DataGridView()
        Me.pnlFooter = New System.Windows.Forms.Panel()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.btnCloseYear = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.pnlHeader.SuspendLayout()
        Me.grpConfig.SuspendLayout()
        Me.pnlSummary.SuspendLayout()
        Me.tabPreview.SuspendLayout()
        Me.tabTempAccounts.SuspendLayout()
        CType(Me.dgvTempAccounts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPermAccounts.SuspendLayout()
        CType(Me.dgvPermAccounts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabHistory.SuspendLayout()
        CType(Me.dgvHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabVouchers.SuspendLayout()
        CType(Me.dgvVouchers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlFooter.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlHeader
        '
        Me.pnlHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(58, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.pnlHeader.Controls.Add(Me.lblActiveYear)
        Me.pnlHeader.Controls.Add(Me.lblTitle)
        Me.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(960, 56)
        Me.pnlHeader.TabIndex = 0
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(16, 14)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(260, 25)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "Financial Year Closing Procedure"
        '
        'lblActiveYear
        '
        Me.lblActiveYear.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblActiveYear.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblActiveYear.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(130, Byte), Integer))
        Me.lblActiveYear.Location = New System.Drawing.Point(520, 18)
        Me.lblActiveYear.Name = "lblActiveYear"
        Me.lblActiveYear.Size = New System.Drawing.Size(420, 22)
        Me.lblActiveYear.TabIndex = 1
        Me.lblActiveYear.Text = "Active Year: -"
        Me.lblActiveYear.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'grpConfig
        '
        Me.grpConfig.Controls.Add(Me.txtNotes)
        Me.grpConfig.Controls.Add(Me.lblNotes)
        Me.grpConfig.Controls.Add(Me.chkLockPeriod)
        Me.grpConfig.Controls.Add(Me.dtpNewEnd)
        Me.grpConfig.Controls.Add(Me.lblNewEnd)
        Me.grpConfig.Controls.Add(Me.dtpNewStart)
        Me.grpConfig.Controls.Add(Me.lblNewStart)
        Me.grpConfig.Controls.Add(Me.cboRetainedLedger)
        Me.grpConfig.Controls.Add(Me.lblRetainedLedger)
        Me.grpConfig.Dock = System.Windows.Forms.DockStyle.Top
        Me.grpConfig.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular)
        Me.grpConfig.Location = New System.Drawing.Point(0, 56)
        Me.grpConfig.Name = "grpConfig"
        Me.grpConfig.Padding = New System.Windows.Forms.Padding(10)
        Me.grpConfig.Size = New System.Drawing.Size(960, 105)
        Me.grpConfig.TabIndex = 1
        Me.grpConfig.TabStop = False
        Me.grpConfig.Text = "Closing & Rollover Settings"
        '
        'lblRetainedLedger
        '
        Me.lblRetainedLedger.AutoSize = True
        Me.lblRetainedLedger.Location = New System.Drawing.Point(16, 28)
        Me.lblRetainedLedger.Name = "lblRetainedLedger"
        Me.lblRetainedLedger.Size = New System.Drawing.Size(175, 15)
        Me.lblRetainedLedger.TabIndex = 0
        Me.lblRetainedLedger.Text = "Transfer P&L to Retained Earnings:"
        '
        'cboRetainedLedger
        '
        Me.cboRetainedLedger.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRetainedLedger.FormattingEnabled = True
        Me.cboRetainedLedger.Location = New System.Drawing.Point(200, 24)
        Me.cboRetainedLedger.Name = "cboRetainedLedger"
        Me.cboRetainedLedger.Size = New System.Drawing.Size(270, 23)
        Me.cboRetainedLedger.TabIndex = 1
        '
        'lblNewStart
        '
        Me.lblNewStart.AutoSize = True
        Me.lblNewStart.Location = New System.Drawing.Point(490, 28)
        Me.lblNewStart.Name = "lblNewStart"
        Me.lblNewStart.Size = New System.Drawing.Size(92, 15)
        Me.lblNewStart.TabIndex = 2
        Me.lblNewStart.Text = "New Year Start:"
        '
        'dtpNewStart
        '
        Me.dtpNewStart.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpNewStart.Location = New System.Drawing.Point(588, 24)
        Me.dtpNewStart.Name = "dtpNewStart"
        Me.dtpNewStart.Size = New System.Drawing.Size(120, 23)
        Me.dtpNewStart.TabIndex = 3
        '
        'lblNewEnd
        '
        Me.lblNewEnd.AutoSize = True
        Me.lblNewEnd.Location = New System.Drawing.Point(722, 28)
        Me.lblNewEnd.Name = "lblNewEnd"
        Me.lblNewEnd.Size = New System.Drawing.Size(86, 15)
        Me.lblNewEnd.TabIndex = 4
        Me.lblNewEnd.Text = "New Year End:"
        '
        'dtpNewEnd
        '
        Me.dtpNewEnd.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpNewEnd.Location = New System.Drawing.Point(814, 24)
        Me.dtpNewEnd.Name = "dtpNewEnd"
        Me.dtpNewEnd.Size = New System.Drawing.Size(120, 23)
        Me.dtpNewEnd.TabIndex = 5
        '
        'chkLockPeriod
        '
        Me.chkLockPeriod.AutoSize = True
        Me.chkLockPeriod.Checked = True
        Me.chkLockPeriod.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkLockPeriod.Location = New System.Drawing.Point(493, 66)
        Me.chkLockPeriod.Name = "chkLockPeriod"
        Me.chkLockPeriod.Size = New System.Drawing.Size(340, 19)
        Me.chkLockPeriod.TabIndex = 8
        Me.chkLockPeriod.Text = "Lock closed period (set accounts_lock_date to old end date)"
        Me.chkLockPeriod.UseVisualStyleBackColor = True
        '
        'lblNotes
        '
        Me.lblNotes.AutoSize = True
        Me.lblNotes.Location = New System.Drawing.Point(16, 66)
        Me.lblNotes.Name = "lblNotes"
        Me.lblNotes.Size = New System.Drawing.Size(80, 15)
        Me.lblNotes.TabIndex = 6
        Me.lblNotes.Text = "Closing Notes:"
        '
        'txtNotes
        '
        Me.txtNotes.Location = New System.Drawing.Point(200, 62)
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.Size = New System.Drawing.Size(270, 23)
        Me.txtNotes.TabIndex = 7
        '
        'pnlSummary
        '
        Me.pnlSummary.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.pnlSummary.Controls.Add(Me.lblTBDiffVal)
        Me.pnlSummary.Controls.Add(Me.lblTBDiffTitle)
        Me.pnlSummary.Controls.Add(Me.lblNetPLVal)
        Me.pnlSummary.Controls.Add(Me.lblNetPLTitle)
        Me.pnlSummary.Controls.Add(Me.lblStockVal)
        Me.pnlSummary.Controls.Add(Me.lblStockTitle)
        Me.pnlSummary.Controls.Add(Me.lblExpenseVal)
        Me.pnlSummary.Controls.Add(Me.lblExpenseTitle)
        Me.pnlSummary.Controls.Add(Me.lblIncomeVal)
        Me.pnlSummary.Controls.Add(Me.lblIncomeTitle)
        Me.pnlSummary.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSummary.Location = New System.Drawing.Point(0, 161)
        Me.pnlSummary.Name = "pnlSummary"
        Me.pnlSummary.Size = New System.Drawing.Size(960, 66)
        Me.pnlSummary.TabIndex = 2
        '
        'lblIncomeTitle
        '
        Me.lblIncomeTitle.AutoSize = True
        Me.lblIncomeTitle.Font = New System.Drawing.Font("Segoe UI", 8.5!, System.Drawing.FontStyle.Bold)
        Me.lblIncomeTitle.ForeColor = System.Drawing.Color.DimGray
        Me.lblIncomeTitle.Location = New System.Drawing.Point(20, 10)
        Me.lblIncomeTitle.Name = "lblIncomeTitle"
        Me.lblIncomeTitle.Size = New System.Drawing.Size(84, 15)
        Me.lblIncomeTitle.Text = "Total Incomes"
        '
        'lblIncomeVal
        '
        Me.lblIncomeVal.AutoSize = True
        Me.lblIncomeVal.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblIncomeVal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(74, Byte), Integer))
        Me.lblIncomeVal.Location = New System.Drawing.Point(20, 28)
        Me.lblIncomeVal.Name = "lblIncomeVal"
        Me.lblIncomeVal.Size = New System.Drawing.Size(42, 21)
        Me.lblIncomeVal.Text = "0.00"
        '
        'lblExpenseTitle
        '
        Me.lblExpenseTitle.AutoSize = True
        Me.lblExpenseTitle.Font = New System.Drawing.Font("Segoe UI", 8.5!, System.Drawing.FontStyle.Bold)
        Me.lblExpenseTitle.ForeColor = System.Drawing.Color.DimGray
        Me.lblExpenseTitle.Location = New System.Drawing.Point(200, 10)
        Me.lblExpenseTitle.Name = "lblExpenseTitle"
        Me.lblExpenseTitle.Size = New System.Drawing.Size(90, 15)
        Me.lblExpenseTitle.Text = "Total Expenses"
        '
        'lblExpenseVal
        '
        Me.lblExpenseVal.AutoSize = True
        Me.lblExpenseVal.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblExpenseVal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.lblExpenseVal.Location = New System.Drawing.Point(200, 28)
        Me.lblExpenseVal.Name = "lblExpenseVal"
        Me.lblExpenseVal.Size = New System.Drawing.Size(42, 21)
        Me.lblExpenseVal.Text = "0.00"
        '
        'lblStockTitle
        '
        Me.lblStockTitle.AutoSize = True
        Me.lblStockTitle.Font = New System.Drawing.Font("Segoe UI", 8.5!, System.Drawing.FontStyle.Bold)
        Me.lblStockTitle.ForeColor = System.Drawing.Color.DimGray
        Me.lblStockTitle.Location = New System.Drawing.Point(390, 10)
        Me.lblStockTitle.Name = "lblStockTitle"
        Me.lblStockTitle.Size = New System.Drawing.Size(115, 15)
        Me.lblStockTitle.Text = "Closing Stock Value"
        '
        'lblStockVal
        '
        Me.lblStockVal.AutoSize = True
        Me.lblStockVal.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblStockVal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(58, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.lblStockVal.Location = New System.Drawing.Point(390, 28)
        Me.lblStockVal.Name = "lblStockVal"
        Me.lblStockVal.Size = New System.Drawing.Size(42, 21)
        Me.lblStockVal.Text = "0.00"
        '
        'lblNetPLTitle
        '
        Me.lblNetPLTitle.AutoSize = True
        Me.lblNetPLTitle.Font = New System.Drawing.Font("Segoe UI", 8.5!, System.Drawing.FontStyle.Bold)
        Me.lblNetPLTitle.ForeColor = System.Drawing.Color.DimGray
        Me.lblNetPLTitle.Location = New System.Drawing.Point(580, 10)
        Me.lblNetPLTitle.Name = "lblNetPLTitle"
        Me.lblNetPLTitle.Size = New System.Drawing.Size(120, 15)
        Me.lblNetPLTitle.Text = "Net Profit / (Loss)"
        '
        'lblNetPLVal
        '
        Me.lblNetPLVal.AutoSize = True
        Me.lblNetPLVal.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblNetPLVal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(58, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.lblNetPLVal.Location = New System.Drawing.Point(580, 28)
        Me.lblNetPLVal.Name = "lblNetPLVal"
        Me.lblNetPLVal.Size = New System.Drawing.Size(42, 21)
        Me.lblNetPLVal.Text = "0.00"
        '
        'lblTBDiffTitle
        '
        Me.lblTBDiffTitle.AutoSize = True
        Me.lblTBDiffTitle.Font = New System.Drawing.Font("Segoe UI", 8.5!, System.Drawing.FontStyle.Bold)
        Me.lblTBDiffTitle.ForeColor = System.Drawing.Color.DimGray
        Me.lblTBDiffTitle.Location = New System.Drawing.Point(770, 10)
        Me.lblTBDiffTitle.Name = "lblTBDiffTitle"
        Me.lblTBDiffTitle.Size = New System.Drawing.Size(112, 15)
        Me.lblTBDiffTitle.Text = "Trial Balance Diff"
        '
        'lblTBDiffVal
        '
        Me.lblTBDiffVal.AutoSize = True
        Me.lblTBDiffVal.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblTBDiffVal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(58, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.lblTBDiffVal.Location = New System.Drawing.Point(770, 28)
        Me.lblTBDiffVal.Name = "lblTBDiffVal"
        Me.lblTBDiffVal.Size = New System.Drawing.Size(42, 21)
        Me.lblTBDiffVal.Text = "0.00"
        '
        'tabPreview
        '
        Me.tabPreview.Controls.Add(Me.tabTempAccounts)
        Me.tabPreview.Controls.Add(Me.tabPermAccounts)
        Me.tabPreview.Controls.Add(Me.tabHistory)
        Me.tabPreview.Controls.Add(Me.tabVouchers)
        Me.tabPreview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabPreview.Location = New System.Drawing.Point(0, 227)
        Me.tabPreview.Name = "tabPreview"
        Me.tabPreview.SelectedIndex = 0
        Me.tabPreview.Size = New System.Drawing.Size(960, 323)
        Me.tabPreview.TabIndex = 3
        '
        'tabTempAccounts
        '
        Me.tabTempAccounts.Controls.Add(Me.dgvTempAccounts)
        Me.tabTempAccounts.Location = New System.Drawing.Point(4, 24)
        Me.tabTempAccounts.Name = "tabTempAccounts"
        Me.tabTempAccounts.Padding = New System.Windows.Forms.Padding(3)
        Me.tabTempAccounts.Size = New System.Drawing.Size(952, 295)
        Me.tabTempAccounts.TabIndex = 0
        Me.tabTempAccounts.Text = "Closing P&L Entries (Income & Expense)"
        Me.tabTempAccounts.UseVisualStyleBackColor = True
        '
        'dgvTempAccounts
        '
        Me.dgvTempAccounts.AllowUserToAddRows = False
        Me.dgvTempAccounts.AllowUserToDeleteRows = False
        Me.dgvTempAccounts.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvTempAccounts.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvTempAccounts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvTempAccounts.Location = New System.Drawing.Point(3, 3)
        Me.dgvTempAccounts.Name = "dgvTempAccounts"
        Me.dgvTempAccounts.ReadOnly = True
        Me.dgvTempAccounts.Size = New System.Drawing.Size(946, 289)
        Me.dgvTempAccounts.TabIndex = 0
        '
        'tabPermAccounts
        '
        Me.tabPermAccounts.Controls.Add(Me.dgvPermAccounts)
        Me.tabPermAccounts.Location = New System.Drawing.Point(4, 24)
        Me.tabPermAccounts.Name = "tabPermAccounts"
        Me.tabPermAccounts.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPermAccounts.Size = New System.Drawing.Size(952, 295)
        Me.tabPermAccounts.TabIndex = 1
        Me.tabPermAccounts.Text = "Carried-Forward Balance Sheet Ledgers"
        Me.tabPermAccounts.UseVisualStyleBackColor = True
        '
        'dgvPermAccounts
        '
        Me.dgvPermAccounts.AllowUserToAddRows = False
        Me.dgvPermAccounts.AllowUserToDeleteRows = False
        Me.dgvPermAccounts.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvPermAccounts.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPermAccounts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvPermAccounts.Location = New System.Drawing.Point(3, 3)
        Me.dgvPermAccounts.Name = "dgvPermAccounts"
        Me.dgvPermAccounts.ReadOnly = True
        Me.dgvPermAccounts.Size = New System.Drawing.Size(946, 289)
        Me.dgvPermAccounts.TabIndex = 0
        '
        'tabHistory
        '
        Me.tabHistory.Controls.Add(Me.dgvHistory)
        Me.tabHistory.Location = New System.Drawing.Point(4, 24)
        Me.tabHistory.Name = "tabHistory"
        Me.tabHistory.Padding = New System.Windows.Forms.Padding(3)
        Me.tabHistory.Size = New System.Drawing.Size(952, 295)
        Me.tabHistory.TabIndex = 2
        Me.tabHistory.Text = "Financial Year History"
        Me.tabHistory.UseVisualStyleBackColor = True
        '
        'dgvHistory
        '
        Me.dgvHistory.AllowUserToAddRows = False
        Me.dgvHistory.AllowUserToDeleteRows = False
        Me.dgvHistory.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvHistory.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvHistory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvHistory.Location = New System.Drawing.Point(3, 3)
        Me.dgvHistory.Name = "dgvHistory"
        Me.dgvHistory.ReadOnly = True
        Me.dgvHistory.Size = New System.Drawing.Size(946, 289)
        Me.dgvHistory.TabIndex = 0
        '
        'tabVouchers
        '
        Me.tabVouchers.Controls.Add(Me.dgvVouchers)
        Me.tabVouchers.Location = New System.Drawing.Point(4, 24)
        Me.tabVouchers.Name = "tabVouchers"
        Me.tabVouchers.Padding = New System.Windows.Forms.Padding(3)
        Me.tabVouchers.Size = New System.Drawing.Size(952, 295)
        Me.tabVouchers.TabIndex = 3
        Me.tabVouchers.Text = "Closing Vouchers"
        Me.tabVouchers.UseVisualStyleBackColor = True
        '
        'dgvVouchers
        '
        Me.dgvVouchers.AllowUserToAddRows = False
        Me.dgvVouchers.AllowUserToDeleteRows = False
        Me.dgvVouchers.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvVouchers.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvVouchers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvVouchers.Location = New System.Drawing.Point(3, 3)
        Me.dgvVouchers.Name = "dgvVouchers"
        Me.dgvVouchers.ReadOnly = True
        Me.dgvVouchers.Size = New System.Drawing.Size(946, 289)
        Me.dgvVouchers.TabIndex = 0
        '
        'pnlFooter
        '
        Me.pnlFooter.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlFooter.Controls.Add(Me.btnExit)
        Me.pnlFooter.Controls.Add(Me.btnCloseYear)
        Me.pnlFooter.Controls.Add(Me.btnRefresh)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Location = New System.Drawing.Point(0, 550)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(960, 52)
        Me.pnlFooter.TabIndex = 4
        '
        'btnRefresh
        '
        Me.btnRefresh.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.btnRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRefresh.Font = New System.Drawing.Font("Segoe UI", 9.5!, System.Drawing.FontStyle.Bold)
        Me.btnRefresh.ForeColor = System.Drawing.Color.White
        Me.btnRefresh.Location = New System.Drawing.Point(16, 10)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(145, 32)
        Me.btnRefresh.TabIndex = 0
        Me.btnRefresh.Text = "Refresh Preview"
        Me.btnRefresh.UseVisualStyleBackColor = False
        '
        'btnCloseYear
        '
        Me.btnCloseYear.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCloseYear.BackColor = System.Drawing.Color.FromArgb(CType(CType(185, Byte), Integer), CType(CType(28, Byte), Integer), CType(CType(28, Byte), Integer))
        Me.btnCloseYear.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCloseYear.Font = New System.Drawing.Font("Segoe UI", 9.5!, System.Drawing.FontStyle.Bold)
        Me.btnCloseYear.ForeColor = System.Drawing.Color.White
        Me.btnCloseYear.Location = New System.Drawing.Point(565, 10)
        Me.btnCloseYear.Name = "btnCloseYear"
        Me.btnCloseYear.Size = New System.Drawing.Size(270, 32)
        Me.btnCloseYear.TabIndex = 1
        Me.btnCloseYear.Text = "Close Financial Year && Open New Year"
        Me.btnCloseYear.UseVisualStyleBackColor = False
        '
        'btnExit
        '
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExit.BackColor = System.Drawing.Color.Gray
        Me.btnExit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExit.Font = New System.Drawing.Font("Segoe UI", 9.5!, System.Drawing.FontStyle.Bold)
        Me.btnExit.ForeColor = System.Drawing.Color.White
        Me.btnExit.Location = New System.Drawing.Point(845, 10)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(95, 32)
        Me.btnExit.TabIndex = 2
        Me.btnExit.Text = "Exit"
        Me.btnExit.UseVisualStyleBackColor = False
        '
        'Financial_Year_Closing
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(960, 602)
        Me.Controls.Add(Me.tabPreview)
        Me.Controls.Add(Me.pnlSummary)
        Me.Controls.Add(Me.grpConfig)
        Me.Controls.Add(Me.pnlHeader)
        Me.Controls.Add(Me.pnlFooter)
        Me.Name = "Financial_Year_Closing"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Financial Year Closing"
        Me.pnlHeader.ResumeLayout(False)
        Me.pnlHeader.PerformLayout()
        Me.grpConfig.ResumeLayout(False)
        Me.grpConfig.PerformLayout()
        Me.pnlSummary.ResumeLayout(False)
        Me.pnlSummary.PerformLayout()
        Me.tabPreview.ResumeLayout(False)
        Me.tabTempAccounts.ResumeLayout(False)
        CType(Me.dgvTempAccounts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPermAccounts.ResumeLayout(False)
        CType(Me.dgvPermAccounts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabHistory.ResumeLayout(False)
        CType(Me.dgvHistory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabVouchers.ResumeLayout(False)
        CType(Me.dgvVouchers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlFooter.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pnlHeader As Panel
    Friend WithEvents lblTitle As Label
    Friend WithEvents lblActiveYear As Label
    Friend WithEvents grpConfig As GroupBox
    Friend WithEvents lblRetainedLedger As Label
    Friend WithEvents cboRetainedLedger As ComboBox
    Friend WithEvents lblNewStart As Label
    Friend WithEvents dtpNewStart As DateTimePicker
    Friend WithEvents lblNewEnd As Label
    Friend WithEvents dtpNewEnd As DateTimePicker
    Friend WithEvents chkLockPeriod As CheckBox
    Friend WithEvents lblNotes As Label
    Friend WithEvents txtNotes As TextBox
    Friend WithEvents pnlSummary As Panel
    Friend WithEvents lblIncomeTitle As Label
    Friend WithEvents lblIncomeVal As Label
    Friend WithEvents lblExpenseTitle As Label
    Friend WithEvents lblExpenseVal As Label
    Friend WithEvents lblStockTitle As Label
    Friend WithEvents lblStockVal As Label
    Friend WithEvents lblNetPLTitle As Label
    Friend WithEvents lblNetPLVal As Label
    Friend WithEvents lblTBDiffTitle As Label
    Friend WithEvents lblTBDiffVal As Label
    Friend WithEvents tabPreview As TabControl
    Friend WithEvents tabTempAccounts As TabPage
    Friend WithEvents dgvTempAccounts As DataGridView
    Friend WithEvents tabPermAccounts As TabPage
    Friend WithEvents dgvPermAccounts As DataGridView
    Friend WithEvents tabHistory As TabPage
    Friend WithEvents dgvHistory As DataGridView
    Friend WithEvents tabVouchers As TabPage
    Friend WithEvents dgvVouchers As DataGridView
    Friend WithEvents pnlFooter As Panel
    Friend WithEvents btnRefresh As Button
    Friend WithEvents btnCloseYear As Button
    Friend WithEvents btnExit As Button
End Class
