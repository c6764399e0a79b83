<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PetrolStation_salesReportForm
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PetrolStation_salesReportForm))
        Me.Headerlabel = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblFromDate = New System.Windows.Forms.Label()
        Me.fromDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.lblToDate = New System.Windows.Forms.Label()
        Me.toDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.lblReportType = New System.Windows.Forms.Label()
        Me.reportTypeCombo = New System.Windows.Forms.ComboBox()
        Me.lblVoucherNo = New System.Windows.Forms.Label()
        Me.voucherNotxt = New System.Windows.Forms.TextBox()
        Me.lblShift = New System.Windows.Forms.Label()
        Me.shiftCombo = New System.Windows.Forms.ComboBox()
        Me.lblPump = New System.Windows.Forms.Label()
        Me.pumpCombo = New System.Windows.Forms.ComboBox()
        Me.lblFuelType = New System.Windows.Forms.Label()
        Me.fuelTypeCombo = New System.Windows.Forms.ComboBox()
        Me.lblClient = New System.Windows.Forms.Label()
        Me.clientCombo = New System.Windows.Forms.ComboBox()
        Me.lblUser = New System.Windows.Forms.Label()
        Me.userCombo = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.searchbtn = New System.Windows.Forms.Button()
        Me.previewbtn = New System.Windows.Forms.Button()
        Me.printbtn = New System.Windows.Forms.Button()
        Me.clearbtn = New System.Windows.Forms.Button()
        Me.exitbtn = New System.Windows.Forms.Button()
        Me.records_Gridview = New Guna.UI.WinForms.GunaDataGridView()
        Me.PanelSummary = New System.Windows.Forms.Panel()
        Me.lblTotalQty = New System.Windows.Forms.Label()
        Me.totalQtytxt = New System.Windows.Forms.TextBox()
        Me.lblTotalGross = New System.Windows.Forms.Label()
        Me.totalGrosstxt = New System.Windows.Forms.TextBox()
        Me.lblTotalTax = New System.Windows.Forms.Label()
        Me.totalTaxtxt = New System.Windows.Forms.TextBox()
        Me.lblTotalNet = New System.Windows.Forms.Label()
        Me.totalNettxt = New System.Windows.Forms.TextBox()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.records_Gridview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelSummary.SuspendLayout()
        Me.SuspendLayout()
        '
        'Headerlabel
        '
        Me.Headerlabel.Dock = System.Windows.Forms.DockStyle.Top
        Me.Headerlabel.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Bold)
        Me.Headerlabel.Location = New System.Drawing.Point(0, 0)
        Me.Headerlabel.Name = "Headerlabel"
        Me.Headerlabel.Size = New System.Drawing.Size(960, 42)
        Me.Headerlabel.TabIndex = 0
        Me.Headerlabel.Text = "Petrol Station Sales Report"
        Me.Headerlabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel1
        '
        Me.Panel1.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.lblFromDate)
        Me.Panel1.Controls.Add(Me.fromDatePicker)
        Me.Panel1.Controls.Add(Me.lblToDate)
        Me.Panel1.Controls.Add(Me.toDatePicker)
        Me.Panel1.Controls.Add(Me.lblReportType)
        Me.Panel1.Controls.Add(Me.reportTypeCombo)
        Me.Panel1.Controls.Add(Me.lblVoucherNo)
        Me.Panel1.Controls.Add(Me.voucherNotxt)
        Me.Panel1.Controls.Add(Me.lblShift)
        Me.Panel1.Controls.Add(Me.shiftCombo)
        Me.Panel1.Controls.Add(Me.lblPump)
        Me.Panel1.Controls.Add(Me.pumpCombo)
        Me.Panel1.Controls.Add(Me.lblFuelType)
        Me.Panel1.Controls.Add(Me.fuelTypeCombo)
        Me.Panel1.Controls.Add(Me.lblClient)
        Me.Panel1.Controls.Add(Me.clientCombo)
        Me.Panel1.Controls.Add(Me.lblUser)
        Me.Panel1.Controls.Add(Me.userCombo)
        Me.Panel1.Location = New System.Drawing.Point(12, 52)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(936, 130)
        Me.Panel1.TabIndex = 1
        '
        'lblFromDate
        '
        Me.lblFromDate.AutoSize = True
        Me.lblFromDate.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblFromDate.Location = New System.Drawing.Point(14, 16)
        Me.lblFromDate.Name = "lblFromDate"
        Me.lblFromDate.Size = New System.Drawing.Size(66, 15)
        Me.lblFromDate.TabIndex = 0
        Me.lblFromDate.Text = "From Date"
        '
        'fromDatePicker
        '
        Me.fromDatePicker.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.fromDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.fromDatePicker.Location = New System.Drawing.Point(94, 13)
        Me.fromDatePicker.Name = "fromDatePicker"
        Me.fromDatePicker.Size = New System.Drawing.Size(120, 24)
        Me.fromDatePicker.TabIndex = 1
        '
        'lblToDate
        '
        Me.lblToDate.AutoSize = True
        Me.lblToDate.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblToDate.Location = New System.Drawing.Point(228, 16)
        Me.lblToDate.Name = "lblToDate"
        Me.lblToDate.Size = New System.Drawing.Size(50, 15)
        Me.lblToDate.TabIndex = 2
        Me.lblToDate.Text = "To Date"
        '
        'toDatePicker
        '
        Me.toDatePicker.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.toDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.toDatePicker.Location = New System.Drawing.Point(292, 13)
        Me.toDatePicker.Name = "toDatePicker"
        Me.toDatePicker.Size = New System.Drawing.Size(120, 24)
        Me.toDatePicker.TabIndex = 3
        '
        'lblReportType
        '
        Me.lblReportType.AutoSize = True
        Me.lblReportType.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblReportType.Location = New System.Drawing.Point(426, 16)
        Me.lblReportType.Name = "lblReportType"
        Me.lblReportType.Size = New System.Drawing.Size(75, 15)
        Me.lblReportType.TabIndex = 4
        Me.lblReportType.Text = "Report Type"
        '
        'reportTypeCombo
        '
        Me.reportTypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.reportTypeCombo.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.reportTypeCombo.FormattingEnabled = True
        Me.reportTypeCombo.Items.AddRange(New Object() {"Sale Summary", "Fuel Type Summary", "Pump Summary", "Shift Summary"})
        Me.reportTypeCombo.Location = New System.Drawing.Point(514, 13)
        Me.reportTypeCombo.Name = "reportTypeCombo"
        Me.reportTypeCombo.Size = New System.Drawing.Size(175, 25)
        Me.reportTypeCombo.TabIndex = 5
        '
        'lblVoucherNo
        '
        Me.lblVoucherNo.AutoSize = True
        Me.lblVoucherNo.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblVoucherNo.Location = New System.Drawing.Point(702, 16)
        Me.lblVoucherNo.Name = "lblVoucherNo"
        Me.lblVoucherNo.Size = New System.Drawing.Size(72, 15)
        Me.lblVoucherNo.TabIndex = 6
        Me.lblVoucherNo.Text = "Voucher No"
        '
        'voucherNotxt
        '
        Me.voucherNotxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.voucherNotxt.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.voucherNotxt.Location = New System.Drawing.Point(786, 13)
        Me.voucherNotxt.MaxLength = 50
        Me.voucherNotxt.Name = "voucherNotxt"
        Me.voucherNotxt.Size = New System.Drawing.Size(134, 24)
        Me.voucherNotxt.TabIndex = 7
        '
        'lblShift
        '
        Me.lblShift.AutoSize = True
        Me.lblShift.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblShift.Location = New System.Drawing.Point(14, 56)
        Me.lblShift.Name = "lblShift"
        Me.lblShift.Size = New System.Drawing.Size(34, 15)
        Me.lblShift.TabIndex = 8
        Me.lblShift.Text = "Shift"
        '
        'shiftCombo
        '
        Me.shiftCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.shiftCombo.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.shiftCombo.FormattingEnabled = True
        Me.shiftCombo.Location = New System.Drawing.Point(94, 53)
        Me.shiftCombo.Name = "shiftCombo"
        Me.shiftCombo.Size = New System.Drawing.Size(120, 25)
        Me.shiftCombo.TabIndex = 9
        '
        'lblPump
        '
        Me.lblPump.AutoSize = True
        Me.lblPump.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblPump.Location = New System.Drawing.Point(228, 56)
        Me.lblPump.Name = "lblPump"
        Me.lblPump.Size = New System.Drawing.Size(39, 15)
        Me.lblPump.TabIndex = 10
        Me.lblPump.Text = "Pump"
        '
        'pumpCombo
        '
        Me.pumpCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.pumpCombo.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.pumpCombo.FormattingEnabled = True
        Me.pumpCombo.Location = New System.Drawing.Point(292, 53)
        Me.pumpCombo.Name = "pumpCombo"
        Me.pumpCombo.Size = New System.Drawing.Size(120, 25)
        Me.pumpCombo.TabIndex = 11
        '
        'lblFuelType
        '
        Me.lblFuelType.AutoSize = True
        Me.lblFuelType.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblFuelType.Location = New System.Drawing.Point(426, 56)
        Me.lblFuelType.Name = "lblFuelType"
        Me.lblFuelType.Size = New System.Drawing.Size(59, 15)
        Me.lblFuelType.TabIndex = 12
        Me.lblFuelType.Text = "Fuel Type"
        '
        'fuelTypeCombo
        '
        Me.fuelTypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.fuelTypeCombo.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.fuelTypeCombo.FormattingEnabled = True
        Me.fuelTypeCombo.Location = New System.Drawing.Point(514, 53)
        Me.fuelTypeCombo.Name = "fuelTypeCombo"
        Me.fuelTypeCombo.Size = New System.Drawing.Size(175, 25)
        Me.fuelTypeCombo.TabIndex = 13
        '
        'lblClient
        '
        Me.lblClient.AutoSize = True
        Me.lblClient.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblClient.Location = New System.Drawing.Point(702, 56)
        Me.lblClient.Name = "lblClient"
        Me.lblClient.Size = New System.Drawing.Size(39, 15)
        Me.lblClient.TabIndex = 14
        Me.lblClient.Text = "Client"
        '
        'clientCombo
        '
        Me.clientCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.clientCombo.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.clientCombo.FormattingEnabled = True
        Me.clientCombo.Location = New System.Drawing.Point(752, 53)
        Me.clientCombo.Name = "clientCombo"
        Me.clientCombo.Size = New System.Drawing.Size(168, 25)
        Me.clientCombo.TabIndex = 15
        '
        'lblUser
        '
        Me.lblUser.AutoSize = True
        Me.lblUser.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblUser.Location = New System.Drawing.Point(14, 94)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(34, 15)
        Me.lblUser.TabIndex = 16
        Me.lblUser.Text = "User"
        '
        'userCombo
        '
        Me.userCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.userCombo.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.userCombo.FormattingEnabled = True
        Me.userCombo.Location = New System.Drawing.Point(94, 91)
        Me.userCombo.Name = "userCombo"
        Me.userCombo.Size = New System.Drawing.Size(180, 25)
        Me.userCombo.TabIndex = 17
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.searchbtn)
        Me.GroupBox1.Controls.Add(Me.previewbtn)
        Me.GroupBox1.Controls.Add(Me.printbtn)
        Me.GroupBox1.Controls.Add(Me.clearbtn)
        Me.GroupBox1.Controls.Add(Me.exitbtn)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 188)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(936, 56)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        '
        'searchbtn
        '
        Me.searchbtn.Font = New System.Drawing.Font("Segoe UI", 9.5!, System.Drawing.FontStyle.Bold)
        Me.searchbtn.Location = New System.Drawing.Point(14, 14)
        Me.searchbtn.Name = "searchbtn"
        Me.searchbtn.Size = New System.Drawing.Size(110, 32)
        Me.searchbtn.TabIndex = 0
        Me.searchbtn.Text = "Search"
        Me.searchbtn.UseVisualStyleBackColor = True
        '
        'previewbtn
        '
        Me.previewbtn.Font = New System.Drawing.Font("Segoe UI", 9.5!, System.Drawing.FontStyle.Bold)
        Me.previewbtn.Location = New System.Drawing.Point(134, 14)
        Me.previewbtn.Name = "previewbtn"
        Me.previewbtn.Size = New System.Drawing.Size(125, 32)
        Me.previewbtn.TabIndex = 1
        Me.previewbtn.Text = "Print Preview"
        Me.previewbtn.UseVisualStyleBackColor = True
        '
        'printbtn
        '
        Me.printbtn.Font = New System.Drawing.Font("Segoe UI", 9.5!, System.Drawing.FontStyle.Bold)
        Me.printbtn.Location = New System.Drawing.Point(269, 14)
        Me.printbtn.Name = "printbtn"
        Me.printbtn.Size = New System.Drawing.Size(110, 32)
        Me.printbtn.TabIndex = 2
        Me.printbtn.Text = "Print"
        Me.printbtn.UseVisualStyleBackColor = True
        '
        'clearbtn
        '
        Me.clearbtn.Font = New System.Drawing.Font("Segoe UI", 9.5!, System.Drawing.FontStyle.Bold)
        Me.clearbtn.Location = New System.Drawing.Point(389, 14)
        Me.clearbtn.Name = "clearbtn"
        Me.clearbtn.Size = New System.Drawing.Size(110, 32)
        Me.clearbtn.TabIndex = 3
        Me.clearbtn.Text = "Clear"
        Me.clearbtn.UseVisualStyleBackColor = True
        '
        'exitbtn
        '
        Me.exitbtn.Font = New System.Drawing.Font("Segoe UI", 9.5!, System.Drawing.FontStyle.Bold)
        Me.exitbtn.Location = New System.Drawing.Point(509, 14)
        Me.exitbtn.Name = "exitbtn"
        Me.exitbtn.Size = New System.Drawing.Size(110, 32)
        Me.exitbtn.TabIndex = 4
        Me.exitbtn.Text = "Close"
        Me.exitbtn.UseVisualStyleBackColor = True
        '
        'records_Gridview
        '
        Me.records_Gridview.AllowUserToAddRows = False
        Me.records_Gridview.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.White
        Me.records_Gridview.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.records_Gridview.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.records_Gridview.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.records_Gridview.BackgroundColor = System.Drawing.Color.White
        Me.records_Gridview.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.records_Gridview.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.records_Gridview.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(100, 88, 255)
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.records_Gridview.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.records_Gridview.ColumnHeadersHeight = 32
        Me.records_Gridview.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(231, 229, 255)
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.FromArgb(71, 69, 94)
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.records_Gridview.DefaultCellStyle = DataGridViewCellStyle3
        Me.records_Gridview.EnableHeadersVisualStyles = False
        Me.records_Gridview.GridColor = System.Drawing.Color.FromArgb(231, 229, 255)
        Me.records_Gridview.Location = New System.Drawing.Point(12, 252)
        Me.records_Gridview.Name = "records_Gridview"
        Me.records_Gridview.ReadOnly = True
        Me.records_Gridview.RowHeadersVisible = False
        Me.records_Gridview.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.records_Gridview.Size = New System.Drawing.Size(936, 248)
        Me.records_Gridview.TabIndex = 3
        Me.records_Gridview.Theme = Guna.UI.WinForms.GunaDataGridViewPresetThemes.Guna
        Me.records_Gridview.ThemeStyle.AlternatingRowsStyle.BackColor = System.Drawing.Color.White
        Me.records_Gridview.ThemeStyle.AlternatingRowsStyle.Font = Nothing
        Me.records_Gridview.ThemeStyle.AlternatingRowsStyle.ForeColor = System.Drawing.Color.Empty
        Me.records_Gridview.ThemeStyle.AlternatingRowsStyle.SelectionBackColor = System.Drawing.Color.Empty
        Me.records_Gridview.ThemeStyle.AlternatingRowsStyle.SelectionForeColor = System.Drawing.Color.Empty
        Me.records_Gridview.ThemeStyle.BackColor = System.Drawing.Color.White
        Me.records_Gridview.ThemeStyle.GridColor = System.Drawing.Color.FromArgb(231, 229, 255)
        Me.records_Gridview.ThemeStyle.HeaderStyle.BackColor = System.Drawing.Color.FromArgb(100, 88, 255)
        Me.records_Gridview.ThemeStyle.HeaderStyle.BorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.records_Gridview.ThemeStyle.HeaderStyle.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        Me.records_Gridview.ThemeStyle.HeaderStyle.ForeColor = System.Drawing.Color.White
        Me.records_Gridview.ThemeStyle.HeaderStyle.HeaightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.records_Gridview.ThemeStyle.HeaderStyle.Height = 32
        Me.records_Gridview.ThemeStyle.ReadOnly = True
        Me.records_Gridview.ThemeStyle.RowsStyle.BackColor = System.Drawing.Color.White
        Me.records_Gridview.ThemeStyle.RowsStyle.BorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.records_Gridview.ThemeStyle.RowsStyle.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        Me.records_Gridview.ThemeStyle.RowsStyle.ForeColor = System.Drawing.Color.FromArgb(71, 69, 94)
        Me.records_Gridview.ThemeStyle.RowsStyle.Height = 22
        Me.records_Gridview.ThemeStyle.RowsStyle.SelectionBackColor = System.Drawing.Color.FromArgb(231, 229, 255)
        Me.records_Gridview.ThemeStyle.RowsStyle.SelectionForeColor = System.Drawing.Color.FromArgb(71, 69, 94)
        '
        'PanelSummary
        '
        Me.PanelSummary.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.PanelSummary.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelSummary.Controls.Add(Me.lblTotalQty)
        Me.PanelSummary.Controls.Add(Me.totalQtytxt)
        Me.PanelSummary.Controls.Add(Me.lblTotalGross)
        Me.PanelSummary.Controls.Add(Me.totalGrosstxt)
        Me.PanelSummary.Controls.Add(Me.lblTotalTax)
        Me.PanelSummary.Controls.Add(Me.totalTaxtxt)
        Me.PanelSummary.Controls.Add(Me.lblTotalNet)
        Me.PanelSummary.Controls.Add(Me.totalNettxt)
        Me.PanelSummary.Location = New System.Drawing.Point(12, 508)
        Me.PanelSummary.Name = "PanelSummary"
        Me.PanelSummary.Size = New System.Drawing.Size(936, 44)
        Me.PanelSummary.TabIndex = 4
        '
        'lblTotalQty
        '
        Me.lblTotalQty.AutoSize = True
        Me.lblTotalQty.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblTotalQty.Location = New System.Drawing.Point(14, 14)
        Me.lblTotalQty.Name = "lblTotalQty"
        Me.lblTotalQty.Size = New System.Drawing.Size(74, 15)
        Me.lblTotalQty.TabIndex = 0
        Me.lblTotalQty.Text = "Total Qty (L)"
        '
        'totalQtytxt
        '
        Me.totalQtytxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.totalQtytxt.Font = New System.Drawing.Font("Segoe UI", 9.5!, System.Drawing.FontStyle.Bold)
        Me.totalQtytxt.Location = New System.Drawing.Point(104, 10)
        Me.totalQtytxt.Name = "totalQtytxt"
        Me.totalQtytxt.ReadOnly = True
        Me.totalQtytxt.Size = New System.Drawing.Size(115, 24)
        Me.totalQtytxt.TabIndex = 1
        Me.totalQtytxt.TabStop = False
        Me.totalQtytxt.Text = "0.00"
        Me.totalQtytxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTotalGross
        '
        Me.lblTotalGross.AutoSize = True
        Me.lblTotalGross.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblTotalGross.Location = New System.Drawing.Point(234, 14)
        Me.lblTotalGross.Name = "lblTotalGross"
        Me.lblTotalGross.Size = New System.Drawing.Size(68, 15)
        Me.lblTotalGross.TabIndex = 2
        Me.lblTotalGross.Text = "Total Gross"
        '
        'totalGrosstxt
        '
        Me.totalGrosstxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.totalGrosstxt.Font = New System.Drawing.Font("Segoe UI", 9.5!, System.Drawing.FontStyle.Bold)
        Me.totalGrosstxt.Location = New System.Drawing.Point(316, 10)
        Me.totalGrosstxt.Name = "totalGrosstxt"
        Me.totalGrosstxt.ReadOnly = True
        Me.totalGrosstxt.Size = New System.Drawing.Size(120, 24)
        Me.totalGrosstxt.TabIndex = 3
        Me.totalGrosstxt.TabStop = False
        Me.totalGrosstxt.Text = "0.00"
        Me.totalGrosstxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTotalTax
        '
        Me.lblTotalTax.AutoSize = True
        Me.lblTotalTax.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblTotalTax.Location = New System.Drawing.Point(454, 14)
        Me.lblTotalTax.Name = "lblTotalTax"
        Me.lblTotalTax.Size = New System.Drawing.Size(56, 15)
        Me.lblTotalTax.TabIndex = 4
        Me.lblTotalTax.Text = "Total Tax"
        '
        'totalTaxtxt
        '
        Me.totalTaxtxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.totalTaxtxt.Font = New System.Drawing.Font("Segoe UI", 9.5!, System.Drawing.FontStyle.Bold)
        Me.totalTaxtxt.Location = New System.Drawing.Point(522, 10)
        Me.totalTaxtxt.Name = "totalTaxtxt"
        Me.totalTaxtxt.ReadOnly = True
        Me.totalTaxtxt.Size = New System.Drawing.Size(115, 24)
        Me.totalTaxtxt.TabIndex = 5
        Me.totalTaxtxt.TabStop = False
        Me.totalTaxtxt.Text = "0.00"
        Me.totalTaxtxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTotalNet
        '
        Me.lblTotalNet.AutoSize = True
        Me.lblTotalNet.Font = New System.Drawing.Font("Segoe UI", 9.5!, System.Drawing.FontStyle.Bold)
        Me.lblTotalNet.Location = New System.Drawing.Point(658, 14)
        Me.lblTotalNet.Name = "lblTotalNet"
        Me.lblTotalNet.Size = New System.Drawing.Size(65, 17)
        Me.lblTotalNet.TabIndex = 6
        Me.lblTotalNet.Text = "Total Net"
        '
        'totalNettxt
        '
        Me.totalNettxt.BackColor = System.Drawing.Color.FromArgb(240, 244, 255)
        Me.totalNettxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.totalNettxt.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.totalNettxt.Location = New System.Drawing.Point(740, 9)
        Me.totalNettxt.Name = "totalNettxt"
        Me.totalNettxt.ReadOnly = True
        Me.totalNettxt.Size = New System.Drawing.Size(180, 25)
        Me.totalNettxt.TabIndex = 7
        Me.totalNettxt.TabStop = False
        Me.totalNettxt.Text = "0.00"
        Me.totalNettxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PetrolStation_salesReportForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(960, 564)
        Me.Controls.Add(Me.PanelSummary)
        Me.Controls.Add(Me.records_Gridview)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Headerlabel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "PetrolStation_salesReportForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Petrol Station Sales Report"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.records_Gridview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelSummary.ResumeLayout(False)
        Me.PanelSummary.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Headerlabel As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents lblFromDate As Label
    Friend WithEvents fromDatePicker As DateTimePicker
    Friend WithEvents lblToDate As Label
    Friend WithEvents toDatePicker As DateTimePicker
    Friend WithEvents lblReportType As Label
    Friend WithEvents reportTypeCombo As ComboBox
    Friend WithEvents lblVoucherNo As Label
    Friend WithEvents voucherNotxt As TextBox
    Friend WithEvents lblShift As Label
    Friend WithEvents shiftCombo As ComboBox
    Friend WithEvents lblPump As Label
    Friend WithEvents pumpCombo As ComboBox
    Friend WithEvents lblFuelType As Label
    Friend WithEvents fuelTypeCombo As ComboBox
    Friend WithEvents lblClient As Label
    Friend WithEvents clientCombo As ComboBox
    Friend WithEvents lblUser As Label
    Friend WithEvents userCombo As ComboBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents searchbtn As Button
    Friend WithEvents previewbtn As Button
    Friend WithEvents printbtn As Button
    Friend WithEvents clearbtn As Button
    Friend WithEvents exitbtn As Button
    Friend WithEvents records_Gridview As Guna.UI.WinForms.GunaDataGridView
    Friend WithEvents PanelSummary As Panel
    Friend WithEvents lblTotalQty As Label
    Friend WithEvents totalQtytxt As TextBox
    Friend WithEvents lblTotalGross As Label
    Friend WithEvents totalGrosstxt As TextBox
    Friend WithEvents lblTotalTax As Label
    Friend WithEvents totalTaxtxt As TextBox
    Friend WithEvents lblTotalNet As Label
    Friend WithEvents totalNettxt As TextBox
End Class
