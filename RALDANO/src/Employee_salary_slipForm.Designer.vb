Partial Class Employee_salary_slipForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents Headerlabel As Label
    Friend WithEvents leftPanel As Panel
    Friend WithEvents inputsPanel As Panel
    Friend WithEvents buttonPanel As Panel
    Friend WithEvents exitbtn As Button
    Friend WithEvents refresh_btn As Button
    Friend WithEvents savebtn As Button

    ' -------------------------------------------------------------------
    ' InitializeComponent
    ' -------------------------------------------------------------------
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Employee_salary_slipForm))
        Me.Headerlabel = New System.Windows.Forms.Label()
        Me.leftPanel = New System.Windows.Forms.Panel()
        Me.inputsPanel = New System.Windows.Forms.Panel()
        Me.notes_txt = New System.Windows.Forms.TextBox()
        Me.Label_notes = New System.Windows.Forms.Label()
        Me.paymentVoucher_txt = New System.Windows.Forms.TextBox()
        Me.Label_paymentVoucher = New System.Windows.Forms.Label()
        Me.accrualVoucher_txt = New System.Windows.Forms.TextBox()
        Me.Label_accrualVoucher = New System.Windows.Forms.Label()
        Me.netSalary_txt = New System.Windows.Forms.TextBox()
        Me.Label_netSalary = New System.Windows.Forms.Label()
        Me.Label_secSummary = New System.Windows.Forms.Label()
        Me.totalDeductions_txt = New System.Windows.Forms.TextBox()
        Me.Label_totalDed = New System.Windows.Forms.Label()
        Me.otherDeductions_txt = New System.Windows.Forms.TextBox()
        Me.Label_otherDed = New System.Windows.Forms.Label()
        Me.loanDeduction_txt = New System.Windows.Forms.TextBox()
        Me.Label_loanDed = New System.Windows.Forms.Label()
        Me.absentDeduction_txt = New System.Windows.Forms.TextBox()
        Me.Label_absentDed = New System.Windows.Forms.Label()
        Me.Label_secDeductions = New System.Windows.Forms.Label()
        Me.grossSalary_txt = New System.Windows.Forms.TextBox()
        Me.Label_gross = New System.Windows.Forms.Label()
        Me.bonus_txt = New System.Windows.Forms.TextBox()
        Me.Label_bonus = New System.Windows.Forms.Label()
        Me.overtimePay_txt = New System.Windows.Forms.TextBox()
        Me.Label_overtimePay = New System.Windows.Forms.Label()
        Me.otherAllowance_txt = New System.Windows.Forms.TextBox()
        Me.Label_otherAllow = New System.Windows.Forms.Label()
        Me.foodAllowance_txt = New System.Windows.Forms.TextBox()
        Me.Label_food = New System.Windows.Forms.Label()
        Me.transportAllowance_txt = New System.Windows.Forms.TextBox()
        Me.Label_transport = New System.Windows.Forms.Label()
        Me.housingAllowance_txt = New System.Windows.Forms.TextBox()
        Me.Label_housing = New System.Windows.Forms.Label()
        Me.basicSalary_txt = New System.Windows.Forms.TextBox()
        Me.Label_basic = New System.Windows.Forms.Label()
        Me.Label_secEarnings = New System.Windows.Forms.Label()
        Me.overtimeHours_txt = New System.Windows.Forms.TextBox()
        Me.Label_overtimeH = New System.Windows.Forms.Label()
        Me.leaveDays_txt = New System.Windows.Forms.TextBox()
        Me.Label_leave = New System.Windows.Forms.Label()
        Me.absentDays_txt = New System.Windows.Forms.TextBox()
        Me.Label_absent = New System.Windows.Forms.Label()
        Me.presentDays_txt = New System.Windows.Forms.TextBox()
        Me.Label_present = New System.Windows.Forms.Label()
        Me.totalWorkingDays_txt = New System.Windows.Forms.TextBox()
        Me.Label_workingDays = New System.Windows.Forms.Label()
        Me.Label_secAttendance = New System.Windows.Forms.Label()
        Me.paymentMethod_comb = New System.Windows.Forms.ComboBox()
        Me.Label_payMethod = New System.Windows.Forms.Label()
        Me.status_comb = New System.Windows.Forms.ComboBox()
        Me.Label_status = New System.Windows.Forms.Label()
        Me.paymentDate_picker = New System.Windows.Forms.DateTimePicker()
        Me.Label_payDate = New System.Windows.Forms.Label()
        Me.slipNumber_txt = New System.Windows.Forms.TextBox()
        Me.Label_slipNo = New System.Windows.Forms.Label()
        Me.year_num = New System.Windows.Forms.NumericUpDown()
        Me.Label_year = New System.Windows.Forms.Label()
        Me.month_comb = New System.Windows.Forms.ComboBox()
        Me.Label_month = New System.Windows.Forms.Label()
        Me.employee_comb = New System.Windows.Forms.ComboBox()
        Me.Label_employee = New System.Windows.Forms.Label()
        Me.buttonPanel = New System.Windows.Forms.Panel()
        Me.exitbtn = New System.Windows.Forms.Button()
        Me.refresh_btn = New System.Windows.Forms.Button()
        Me.savebtn = New System.Windows.Forms.Button()
        Me.rightPanel = New System.Windows.Forms.Panel()
        Me.records_Gridview = New System.Windows.Forms.DataGridView()
        Me.filterPanel = New System.Windows.Forms.Panel()
        Me.markPaid_btn = New System.Windows.Forms.Button()
        Me.batchGenerate_btn = New System.Windows.Forms.Button()
        Me.search_txt = New System.Windows.Forms.TextBox()
        Me.Label_search = New System.Windows.Forms.Label()
        Me.filterEmployee_comb = New System.Windows.Forms.ComboBox()
        Me.Label_filterEmp = New System.Windows.Forms.Label()
        Me.filterStatus_comb = New System.Windows.Forms.ComboBox()
        Me.Label_filterStatus = New System.Windows.Forms.Label()
        Me.filterYear_num = New System.Windows.Forms.NumericUpDown()
        Me.Label_filterYear = New System.Windows.Forms.Label()
        Me.filterMonth_comb = New System.Windows.Forms.ComboBox()
        Me.Label_filterMonth = New System.Windows.Forms.Label()
        Me.leftPanel.SuspendLayout()
        Me.inputsPanel.SuspendLayout()
        CType(Me.year_num, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.buttonPanel.SuspendLayout()
        Me.rightPanel.SuspendLayout()
        CType(Me.records_Gridview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.filterPanel.SuspendLayout()
        CType(Me.filterYear_num, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Headerlabel
        '
        resources.ApplyResources(Me.Headerlabel, "Headerlabel")
        Me.Headerlabel.BackColor = System.Drawing.Color.MediumTurquoise
        Me.Headerlabel.Name = "Headerlabel"
        '
        'leftPanel
        '
        resources.ApplyResources(Me.leftPanel, "leftPanel")
        Me.leftPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.leftPanel.Controls.Add(Me.inputsPanel)
        Me.leftPanel.Controls.Add(Me.buttonPanel)
        Me.leftPanel.Name = "leftPanel"
        '
        'inputsPanel
        '
        resources.ApplyResources(Me.inputsPanel, "inputsPanel")
        Me.inputsPanel.Controls.Add(Me.notes_txt)
        Me.inputsPanel.Controls.Add(Me.Label_notes)
        Me.inputsPanel.Controls.Add(Me.paymentVoucher_txt)
        Me.inputsPanel.Controls.Add(Me.Label_paymentVoucher)
        Me.inputsPanel.Controls.Add(Me.accrualVoucher_txt)
        Me.inputsPanel.Controls.Add(Me.Label_accrualVoucher)
        Me.inputsPanel.Controls.Add(Me.netSalary_txt)
        Me.inputsPanel.Controls.Add(Me.Label_netSalary)
        Me.inputsPanel.Controls.Add(Me.Label_secSummary)
        Me.inputsPanel.Controls.Add(Me.totalDeductions_txt)
        Me.inputsPanel.Controls.Add(Me.Label_totalDed)
        Me.inputsPanel.Controls.Add(Me.otherDeductions_txt)
        Me.inputsPanel.Controls.Add(Me.Label_otherDed)
        Me.inputsPanel.Controls.Add(Me.loanDeduction_txt)
        Me.inputsPanel.Controls.Add(Me.Label_loanDed)
        Me.inputsPanel.Controls.Add(Me.absentDeduction_txt)
        Me.inputsPanel.Controls.Add(Me.Label_absentDed)
        Me.inputsPanel.Controls.Add(Me.Label_secDeductions)
        Me.inputsPanel.Controls.Add(Me.grossSalary_txt)
        Me.inputsPanel.Controls.Add(Me.Label_gross)
        Me.inputsPanel.Controls.Add(Me.bonus_txt)
        Me.inputsPanel.Controls.Add(Me.Label_bonus)
        Me.inputsPanel.Controls.Add(Me.overtimePay_txt)
        Me.inputsPanel.Controls.Add(Me.Label_overtimePay)
        Me.inputsPanel.Controls.Add(Me.otherAllowance_txt)
        Me.inputsPanel.Controls.Add(Me.Label_otherAllow)
        Me.inputsPanel.Controls.Add(Me.foodAllowance_txt)
        Me.inputsPanel.Controls.Add(Me.Label_food)
        Me.inputsPanel.Controls.Add(Me.transportAllowance_txt)
        Me.inputsPanel.Controls.Add(Me.Label_transport)
        Me.inputsPanel.Controls.Add(Me.housingAllowance_txt)
        Me.inputsPanel.Controls.Add(Me.Label_housing)
        Me.inputsPanel.Controls.Add(Me.basicSalary_txt)
        Me.inputsPanel.Controls.Add(Me.Label_basic)
        Me.inputsPanel.Controls.Add(Me.Label_secEarnings)
        Me.inputsPanel.Controls.Add(Me.overtimeHours_txt)
        Me.inputsPanel.Controls.Add(Me.Label_overtimeH)
        Me.inputsPanel.Controls.Add(Me.leaveDays_txt)
        Me.inputsPanel.Controls.Add(Me.Label_leave)
        Me.inputsPanel.Controls.Add(Me.absentDays_txt)
        Me.inputsPanel.Controls.Add(Me.Label_absent)
        Me.inputsPanel.Controls.Add(Me.presentDays_txt)
        Me.inputsPanel.Controls.Add(Me.Label_present)
        Me.inputsPanel.Controls.Add(Me.totalWorkingDays_txt)
        Me.inputsPanel.Controls.Add(Me.Label_workingDays)
        Me.inputsPanel.Controls.Add(Me.Label_secAttendance)
        Me.inputsPanel.Controls.Add(Me.paymentMethod_comb)
        Me.inputsPanel.Controls.Add(Me.Label_payMethod)
        Me.inputsPanel.Controls.Add(Me.status_comb)
        Me.inputsPanel.Controls.Add(Me.Label_status)
        Me.inputsPanel.Controls.Add(Me.paymentDate_picker)
        Me.inputsPanel.Controls.Add(Me.Label_payDate)
        Me.inputsPanel.Controls.Add(Me.slipNumber_txt)
        Me.inputsPanel.Controls.Add(Me.Label_slipNo)
        Me.inputsPanel.Controls.Add(Me.year_num)
        Me.inputsPanel.Controls.Add(Me.Label_year)
        Me.inputsPanel.Controls.Add(Me.month_comb)
        Me.inputsPanel.Controls.Add(Me.Label_month)
        Me.inputsPanel.Controls.Add(Me.employee_comb)
        Me.inputsPanel.Controls.Add(Me.Label_employee)
        Me.inputsPanel.Name = "inputsPanel"
        '
        'notes_txt
        '
        resources.ApplyResources(Me.notes_txt, "notes_txt")
        Me.notes_txt.Name = "notes_txt"
        '
        'Label_notes
        '
        resources.ApplyResources(Me.Label_notes, "Label_notes")
        Me.Label_notes.Name = "Label_notes"
        '
        'paymentVoucher_txt
        '
        resources.ApplyResources(Me.paymentVoucher_txt, "paymentVoucher_txt")
        Me.paymentVoucher_txt.Name = "paymentVoucher_txt"
        '
        'Label_paymentVoucher
        '
        resources.ApplyResources(Me.Label_paymentVoucher, "Label_paymentVoucher")
        Me.Label_paymentVoucher.Name = "Label_paymentVoucher"
        '
        'accrualVoucher_txt
        '
        resources.ApplyResources(Me.accrualVoucher_txt, "accrualVoucher_txt")
        Me.accrualVoucher_txt.Name = "accrualVoucher_txt"
        '
        'Label_accrualVoucher
        '
        resources.ApplyResources(Me.Label_accrualVoucher, "Label_accrualVoucher")
        Me.Label_accrualVoucher.Name = "Label_accrualVoucher"
        '
        'netSalary_txt
        '
        resources.ApplyResources(Me.netSalary_txt, "netSalary_txt")
        Me.netSalary_txt.BackColor = System.Drawing.Color.LightGreen
        Me.netSalary_txt.Name = "netSalary_txt"
        Me.netSalary_txt.ReadOnly = True
        '
        'Label_netSalary
        '
        resources.ApplyResources(Me.Label_netSalary, "Label_netSalary")
        Me.Label_netSalary.Name = "Label_netSalary"
        '
        'Label_secSummary
        '
        resources.ApplyResources(Me.Label_secSummary, "Label_secSummary")
        Me.Label_secSummary.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label_secSummary.Name = "Label_secSummary"
        '
        'totalDeductions_txt
        '
        resources.ApplyResources(Me.totalDeductions_txt, "totalDeductions_txt")
        Me.totalDeductions_txt.BackColor = System.Drawing.Color.MistyRose
        Me.totalDeductions_txt.Name = "totalDeductions_txt"
        Me.totalDeductions_txt.ReadOnly = True
        '
        'Label_totalDed
        '
        resources.ApplyResources(Me.Label_totalDed, "Label_totalDed")
        Me.Label_totalDed.Name = "Label_totalDed"
        '
        'otherDeductions_txt
        '
        resources.ApplyResources(Me.otherDeductions_txt, "otherDeductions_txt")
        Me.otherDeductions_txt.Name = "otherDeductions_txt"
        '
        'Label_otherDed
        '
        resources.ApplyResources(Me.Label_otherDed, "Label_otherDed")
        Me.Label_otherDed.Name = "Label_otherDed"
        '
        'loanDeduction_txt
        '
        resources.ApplyResources(Me.loanDeduction_txt, "loanDeduction_txt")
        Me.loanDeduction_txt.Name = "loanDeduction_txt"
        '
        'Label_loanDed
        '
        resources.ApplyResources(Me.Label_loanDed, "Label_loanDed")
        Me.Label_loanDed.Name = "Label_loanDed"
        '
        'absentDeduction_txt
        '
        resources.ApplyResources(Me.absentDeduction_txt, "absentDeduction_txt")
        Me.absentDeduction_txt.Name = "absentDeduction_txt"
        '
        'Label_absentDed
        '
        resources.ApplyResources(Me.Label_absentDed, "Label_absentDed")
        Me.Label_absentDed.Name = "Label_absentDed"
        '
        'Label_secDeductions
        '
        resources.ApplyResources(Me.Label_secDeductions, "Label_secDeductions")
        Me.Label_secDeductions.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label_secDeductions.Name = "Label_secDeductions"
        '
        'grossSalary_txt
        '
        resources.ApplyResources(Me.grossSalary_txt, "grossSalary_txt")
        Me.grossSalary_txt.BackColor = System.Drawing.Color.LightCyan
        Me.grossSalary_txt.Name = "grossSalary_txt"
        Me.grossSalary_txt.ReadOnly = True
        '
        'Label_gross
        '
        resources.ApplyResources(Me.Label_gross, "Label_gross")
        Me.Label_gross.Name = "Label_gross"
        '
        'bonus_txt
        '
        resources.ApplyResources(Me.bonus_txt, "bonus_txt")
        Me.bonus_txt.Name = "bonus_txt"
        '
        'Label_bonus
        '
        resources.ApplyResources(Me.Label_bonus, "Label_bonus")
        Me.Label_bonus.Name = "Label_bonus"
        '
        'overtimePay_txt
        '
        resources.ApplyResources(Me.overtimePay_txt, "overtimePay_txt")
        Me.overtimePay_txt.Name = "overtimePay_txt"
        '
        'Label_overtimePay
        '
        resources.ApplyResources(Me.Label_overtimePay, "Label_overtimePay")
        Me.Label_overtimePay.Name = "Label_overtimePay"
        '
        'otherAllowance_txt
        '
        resources.ApplyResources(Me.otherAllowance_txt, "otherAllowance_txt")
        Me.otherAllowance_txt.Name = "otherAllowance_txt"
        '
        'Label_otherAllow
        '
        resources.ApplyResources(Me.Label_otherAllow, "Label_otherAllow")
        Me.Label_otherAllow.Name = "Label_otherAllow"
        '
        'foodAllowance_txt
        '
        resources.ApplyResources(Me.foodAllowance_txt, "foodAllowance_txt")
        Me.foodAllowance_txt.Name = "foodAllowance_txt"
        '
        'Label_food
        '
        resources.ApplyResources(Me.Label_food, "Label_food")
        Me.Label_food.Name = "Label_food"
        '
        'transportAllowance_txt
        '
        resources.ApplyResources(Me.transportAllowance_txt, "transportAllowance_txt")
        Me.transportAllowance_txt.Name = "transportAllowance_txt"
        '
        'Label_transport
        '
        resources.ApplyResources(Me.Label_transport, "Label_transport")
        Me.Label_transport.Name = "Label_transport"
        '
        'housingAllowance_txt
        '
        resources.ApplyResources(Me.housingAllowance_txt, "housingAllowance_txt")
        Me.housingAllowance_txt.Name = "housingAllowance_txt"
        '
        'Label_housing
        '
        resources.ApplyResources(Me.Label_housing, "Label_housing")
        Me.Label_housing.Name = "Label_housing"
        '
        'basicSalary_txt
        '
        resources.ApplyResources(Me.basicSalary_txt, "basicSalary_txt")
        Me.basicSalary_txt.Name = "basicSalary_txt"
        '
        'Label_basic
        '
        resources.ApplyResources(Me.Label_basic, "Label_basic")
        Me.Label_basic.Name = "Label_basic"
        '
        'Label_secEarnings
        '
        resources.ApplyResources(Me.Label_secEarnings, "Label_secEarnings")
        Me.Label_secEarnings.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label_secEarnings.Name = "Label_secEarnings"
        '
        'overtimeHours_txt
        '
        resources.ApplyResources(Me.overtimeHours_txt, "overtimeHours_txt")
        Me.overtimeHours_txt.Name = "overtimeHours_txt"
        '
        'Label_overtimeH
        '
        resources.ApplyResources(Me.Label_overtimeH, "Label_overtimeH")
        Me.Label_overtimeH.Name = "Label_overtimeH"
        '
        'leaveDays_txt
        '
        resources.ApplyResources(Me.leaveDays_txt, "leaveDays_txt")
        Me.leaveDays_txt.Name = "leaveDays_txt"
        '
        'Label_leave
        '
        resources.ApplyResources(Me.Label_leave, "Label_leave")
        Me.Label_leave.Name = "Label_leave"
        '
        'absentDays_txt
        '
        resources.ApplyResources(Me.absentDays_txt, "absentDays_txt")
        Me.absentDays_txt.Name = "absentDays_txt"
        '
        'Label_absent
        '
        resources.ApplyResources(Me.Label_absent, "Label_absent")
        Me.Label_absent.Name = "Label_absent"
        '
        'presentDays_txt
        '
        resources.ApplyResources(Me.presentDays_txt, "presentDays_txt")
        Me.presentDays_txt.Name = "presentDays_txt"
        '
        'Label_present
        '
        resources.ApplyResources(Me.Label_present, "Label_present")
        Me.Label_present.Name = "Label_present"
        '
        'totalWorkingDays_txt
        '
        resources.ApplyResources(Me.totalWorkingDays_txt, "totalWorkingDays_txt")
        Me.totalWorkingDays_txt.Name = "totalWorkingDays_txt"
        '
        'Label_workingDays
        '
        resources.ApplyResources(Me.Label_workingDays, "Label_workingDays")
        Me.Label_workingDays.Name = "Label_workingDays"
        '
        'Label_secAttendance
        '
        resources.ApplyResources(Me.Label_secAttendance, "Label_secAttendance")
        Me.Label_secAttendance.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label_secAttendance.Name = "Label_secAttendance"
        '
        'paymentMethod_comb
        '
        resources.ApplyResources(Me.paymentMethod_comb, "paymentMethod_comb")
        Me.paymentMethod_comb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.paymentMethod_comb.FormattingEnabled = True
        Me.paymentMethod_comb.Name = "paymentMethod_comb"
        '
        'Label_payMethod
        '
        resources.ApplyResources(Me.Label_payMethod, "Label_payMethod")
        Me.Label_payMethod.Name = "Label_payMethod"
        '
        'status_comb
        '
        resources.ApplyResources(Me.status_comb, "status_comb")
        Me.status_comb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.status_comb.FormattingEnabled = True
        Me.status_comb.Name = "status_comb"
        '
        'Label_status
        '
        resources.ApplyResources(Me.Label_status, "Label_status")
        Me.Label_status.Name = "Label_status"
        '
        'paymentDate_picker
        '
        resources.ApplyResources(Me.paymentDate_picker, "paymentDate_picker")
        Me.paymentDate_picker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.paymentDate_picker.Name = "paymentDate_picker"
        '
        'Label_payDate
        '
        resources.ApplyResources(Me.Label_payDate, "Label_payDate")
        Me.Label_payDate.Name = "Label_payDate"
        '
        'slipNumber_txt
        '
        resources.ApplyResources(Me.slipNumber_txt, "slipNumber_txt")
        Me.slipNumber_txt.Name = "slipNumber_txt"
        '
        'Label_slipNo
        '
        resources.ApplyResources(Me.Label_slipNo, "Label_slipNo")
        Me.Label_slipNo.Name = "Label_slipNo"
        '
        'year_num
        '
        resources.ApplyResources(Me.year_num, "year_num")
        Me.year_num.Maximum = New Decimal(New Integer() {2099, 0, 0, 0})
        Me.year_num.Minimum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.year_num.Name = "year_num"
        Me.year_num.Value = New Decimal(New Integer() {2026, 0, 0, 0})
        '
        'Label_year
        '
        resources.ApplyResources(Me.Label_year, "Label_year")
        Me.Label_year.Name = "Label_year"
        '
        'month_comb
        '
        resources.ApplyResources(Me.month_comb, "month_comb")
        Me.month_comb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.month_comb.FormattingEnabled = True
        Me.month_comb.Name = "month_comb"
        '
        'Label_month
        '
        resources.ApplyResources(Me.Label_month, "Label_month")
        Me.Label_month.Name = "Label_month"
        '
        'employee_comb
        '
        resources.ApplyResources(Me.employee_comb, "employee_comb")
        Me.employee_comb.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.employee_comb.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.employee_comb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.employee_comb.FormattingEnabled = True
        Me.employee_comb.Name = "employee_comb"
        '
        'Label_employee
        '
        resources.ApplyResources(Me.Label_employee, "Label_employee")
        Me.Label_employee.Name = "Label_employee"
        '
        'buttonPanel
        '
        resources.ApplyResources(Me.buttonPanel, "buttonPanel")
        Me.buttonPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.buttonPanel.Controls.Add(Me.exitbtn)
        Me.buttonPanel.Controls.Add(Me.refresh_btn)
        Me.buttonPanel.Controls.Add(Me.savebtn)
        Me.buttonPanel.Name = "buttonPanel"
        '
        'exitbtn
        '
        resources.ApplyResources(Me.exitbtn, "exitbtn")
        Me.exitbtn.BackColor = System.Drawing.Color.DarkTurquoise
        Me.exitbtn.Name = "exitbtn"
        Me.exitbtn.UseVisualStyleBackColor = False
        '
        'refresh_btn
        '
        resources.ApplyResources(Me.refresh_btn, "refresh_btn")
        Me.refresh_btn.BackColor = System.Drawing.Color.DarkTurquoise
        Me.refresh_btn.Name = "refresh_btn"
        Me.refresh_btn.UseVisualStyleBackColor = False
        '
        'savebtn
        '
        resources.ApplyResources(Me.savebtn, "savebtn")
        Me.savebtn.BackColor = System.Drawing.Color.DarkTurquoise
        Me.savebtn.Name = "savebtn"
        Me.savebtn.UseVisualStyleBackColor = False
        '
        'rightPanel
        '
        resources.ApplyResources(Me.rightPanel, "rightPanel")
        Me.rightPanel.Controls.Add(Me.records_Gridview)
        Me.rightPanel.Controls.Add(Me.filterPanel)
        Me.rightPanel.Name = "rightPanel"
        '
        'records_Gridview
        '
        resources.ApplyResources(Me.records_Gridview, "records_Gridview")
        Me.records_Gridview.AllowUserToAddRows = False
        Me.records_Gridview.AllowUserToDeleteRows = False
        Me.records_Gridview.AllowUserToResizeColumns = False
        Me.records_Gridview.AllowUserToResizeRows = False
        Me.records_Gridview.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.records_Gridview.Name = "records_Gridview"
        Me.records_Gridview.ReadOnly = True
        Me.records_Gridview.RowHeadersVisible = False
        Me.records_Gridview.RowTemplate.Height = 28
        Me.records_Gridview.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'filterPanel
        '
        resources.ApplyResources(Me.filterPanel, "filterPanel")
        Me.filterPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.filterPanel.Controls.Add(Me.markPaid_btn)
        Me.filterPanel.Controls.Add(Me.batchGenerate_btn)
        Me.filterPanel.Controls.Add(Me.search_txt)
        Me.filterPanel.Controls.Add(Me.Label_search)
        Me.filterPanel.Controls.Add(Me.filterEmployee_comb)
        Me.filterPanel.Controls.Add(Me.Label_filterEmp)
        Me.filterPanel.Controls.Add(Me.filterStatus_comb)
        Me.filterPanel.Controls.Add(Me.Label_filterStatus)
        Me.filterPanel.Controls.Add(Me.filterYear_num)
        Me.filterPanel.Controls.Add(Me.Label_filterYear)
        Me.filterPanel.Controls.Add(Me.filterMonth_comb)
        Me.filterPanel.Controls.Add(Me.Label_filterMonth)
        Me.filterPanel.Name = "filterPanel"
        '
        'markPaid_btn
        '
        resources.ApplyResources(Me.markPaid_btn, "markPaid_btn")
        Me.markPaid_btn.BackColor = System.Drawing.Color.MediumSeaGreen
        Me.markPaid_btn.ForeColor = System.Drawing.Color.White
        Me.markPaid_btn.Name = "markPaid_btn"
        Me.markPaid_btn.UseVisualStyleBackColor = False
        '
        'batchGenerate_btn
        '
        resources.ApplyResources(Me.batchGenerate_btn, "batchGenerate_btn")
        Me.batchGenerate_btn.BackColor = System.Drawing.Color.RoyalBlue
        Me.batchGenerate_btn.ForeColor = System.Drawing.Color.White
        Me.batchGenerate_btn.Name = "batchGenerate_btn"
        Me.batchGenerate_btn.UseVisualStyleBackColor = False
        '
        'search_txt
        '
        resources.ApplyResources(Me.search_txt, "search_txt")
        Me.search_txt.Name = "search_txt"
        '
        'Label_search
        '
        resources.ApplyResources(Me.Label_search, "Label_search")
        Me.Label_search.Name = "Label_search"
        '
        'filterEmployee_comb
        '
        resources.ApplyResources(Me.filterEmployee_comb, "filterEmployee_comb")
        Me.filterEmployee_comb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.filterEmployee_comb.FormattingEnabled = True
        Me.filterEmployee_comb.Name = "filterEmployee_comb"
        '
        'Label_filterEmp
        '
        resources.ApplyResources(Me.Label_filterEmp, "Label_filterEmp")
        Me.Label_filterEmp.Name = "Label_filterEmp"
        '
        'filterStatus_comb
        '
        resources.ApplyResources(Me.filterStatus_comb, "filterStatus_comb")
        Me.filterStatus_comb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.filterStatus_comb.FormattingEnabled = True
        Me.filterStatus_comb.Name = "filterStatus_comb"
        '
        'Label_filterStatus
        '
        resources.ApplyResources(Me.Label_filterStatus, "Label_filterStatus")
        Me.Label_filterStatus.Name = "Label_filterStatus"
        '
        'filterYear_num
        '
        resources.ApplyResources(Me.filterYear_num, "filterYear_num")
        Me.filterYear_num.Maximum = New Decimal(New Integer() {2099, 0, 0, 0})
        Me.filterYear_num.Minimum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.filterYear_num.Name = "filterYear_num"
        Me.filterYear_num.Value = New Decimal(New Integer() {2026, 0, 0, 0})
        '
        'Label_filterYear
        '
        resources.ApplyResources(Me.Label_filterYear, "Label_filterYear")
        Me.Label_filterYear.Name = "Label_filterYear"
        '
        'filterMonth_comb
        '
        resources.ApplyResources(Me.filterMonth_comb, "filterMonth_comb")
        Me.filterMonth_comb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.filterMonth_comb.FormattingEnabled = True
        Me.filterMonth_comb.Name = "filterMonth_comb"
        '
        'Label_filterMonth
        '
        resources.ApplyResources(Me.Label_filterMonth, "Label_filterMonth")
        Me.Label_filterMonth.Name = "Label_filterMonth"
        '
        'Me
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.rightPanel)
        Me.Controls.Add(Me.leftPanel)
        Me.Controls.Add(Me.Headerlabel)
        Me.Name = "Employee_salary_slipForm"
        Me.leftPanel.ResumeLayout(False)
        Me.inputsPanel.ResumeLayout(False)
        Me.inputsPanel.PerformLayout()
        CType(Me.year_num, System.ComponentModel.ISupportInitialize).EndInit()
        Me.buttonPanel.ResumeLayout(False)
        Me.rightPanel.ResumeLayout(False)
        CType(Me.records_Gridview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.filterPanel.ResumeLayout(False)
        Me.filterPanel.PerformLayout()
        CType(Me.filterYear_num, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
