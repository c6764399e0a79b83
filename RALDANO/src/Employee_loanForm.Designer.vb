<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Employee_loanForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Employee_loanForm))
        Me.Headerlabel = New System.Windows.Forms.Label()
        Me.leftPanel = New System.Windows.Forms.Panel()
        Me.buttonPanel = New System.Windows.Forms.Panel()
        Me.exitbtn = New System.Windows.Forms.Button()
        Me.refresh_btn = New System.Windows.Forms.Button()
        Me.savebtn = New System.Windows.Forms.Button()
        Me.reason_txt = New System.Windows.Forms.TextBox()
        Me.Label_reason = New System.Windows.Forms.Label()
        Me.voucherNo_txt = New System.Windows.Forms.TextBox()
        Me.Label_voucherNo = New System.Windows.Forms.Label()
        Me.paymentMethod_comb = New System.Windows.Forms.ComboBox()
        Me.Label_paymentMethod = New System.Windows.Forms.Label()
        Me.balance_txt = New System.Windows.Forms.TextBox()
        Me.Label_balance = New System.Windows.Forms.Label()
        Me.totalRepaid_txt = New System.Windows.Forms.TextBox()
        Me.Label_totalRepaid = New System.Windows.Forms.Label()
        Me.monthlyDeduction_txt = New System.Windows.Forms.TextBox()
        Me.Label_monthlyDeduction = New System.Windows.Forms.Label()
        Me.loanAmount_txt = New System.Windows.Forms.TextBox()
        Me.Label_loanAmount = New System.Windows.Forms.Label()
        Me.status_comb = New System.Windows.Forms.ComboBox()
        Me.Label_status = New System.Windows.Forms.Label()
        Me.loanDate_picker = New System.Windows.Forms.DateTimePicker()
        Me.Label_loanDate = New System.Windows.Forms.Label()
        Me.employee_comb = New System.Windows.Forms.ComboBox()
        Me.Label_employee = New System.Windows.Forms.Label()
        Me.rightPanel = New System.Windows.Forms.Panel()
        Me.records_Gridview = New System.Windows.Forms.DataGridView()
        Me.filterPanel = New System.Windows.Forms.Panel()
        Me.closeLoan_btn = New System.Windows.Forms.Button()
        Me.quickRepay_btn = New System.Windows.Forms.Button()
        Me.search_txt = New System.Windows.Forms.TextBox()
        Me.Label_filterTo = New System.Windows.Forms.Label()
        Me.filterTo_picker = New System.Windows.Forms.DateTimePicker()
        Me.Label_filterFrom = New System.Windows.Forms.Label()
        Me.filterFrom_picker = New System.Windows.Forms.DateTimePicker()
        Me.allDates_check = New System.Windows.Forms.CheckBox()
        Me.filterEmployee_comb = New System.Windows.Forms.ComboBox()
        Me.Label_filterEmp = New System.Windows.Forms.Label()
        Me.filterStatus_comb = New System.Windows.Forms.ComboBox()
        Me.Label_filterStatus = New System.Windows.Forms.Label()
        Me.leftPanel.SuspendLayout()
        Me.buttonPanel.SuspendLayout()
        Me.rightPanel.SuspendLayout()
        CType(Me.records_Gridview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.filterPanel.SuspendLayout()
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
        Me.leftPanel.Controls.Add(Me.buttonPanel)
        Me.leftPanel.Controls.Add(Me.reason_txt)
        Me.leftPanel.Controls.Add(Me.Label_reason)
        Me.leftPanel.Controls.Add(Me.voucherNo_txt)
        Me.leftPanel.Controls.Add(Me.Label_voucherNo)
        Me.leftPanel.Controls.Add(Me.paymentMethod_comb)
        Me.leftPanel.Controls.Add(Me.Label_paymentMethod)
        Me.leftPanel.Controls.Add(Me.balance_txt)
        Me.leftPanel.Controls.Add(Me.Label_balance)
        Me.leftPanel.Controls.Add(Me.totalRepaid_txt)
        Me.leftPanel.Controls.Add(Me.Label_totalRepaid)
        Me.leftPanel.Controls.Add(Me.monthlyDeduction_txt)
        Me.leftPanel.Controls.Add(Me.Label_monthlyDeduction)
        Me.leftPanel.Controls.Add(Me.loanAmount_txt)
        Me.leftPanel.Controls.Add(Me.Label_loanAmount)
        Me.leftPanel.Controls.Add(Me.status_comb)
        Me.leftPanel.Controls.Add(Me.Label_status)
        Me.leftPanel.Controls.Add(Me.loanDate_picker)
        Me.leftPanel.Controls.Add(Me.Label_loanDate)
        Me.leftPanel.Controls.Add(Me.employee_comb)
        Me.leftPanel.Controls.Add(Me.Label_employee)
        Me.leftPanel.Name = "leftPanel"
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
        'reason_txt
        '
        resources.ApplyResources(Me.reason_txt, "reason_txt")
        Me.reason_txt.Name = "reason_txt"
        '
        'Label_reason
        '
        resources.ApplyResources(Me.Label_reason, "Label_reason")
        Me.Label_reason.Name = "Label_reason"
        '
        'voucherNo_txt
        '
        resources.ApplyResources(Me.voucherNo_txt, "voucherNo_txt")
        Me.voucherNo_txt.Name = "voucherNo_txt"
        '
        'Label_voucherNo
        '
        resources.ApplyResources(Me.Label_voucherNo, "Label_voucherNo")
        Me.Label_voucherNo.Name = "Label_voucherNo"
        '
        'paymentMethod_comb
        '
        resources.ApplyResources(Me.paymentMethod_comb, "paymentMethod_comb")
        Me.paymentMethod_comb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.paymentMethod_comb.FormattingEnabled = True
        Me.paymentMethod_comb.Name = "paymentMethod_comb"
        '
        'Label_paymentMethod
        '
        resources.ApplyResources(Me.Label_paymentMethod, "Label_paymentMethod")
        Me.Label_paymentMethod.Name = "Label_paymentMethod"
        '
        'balance_txt
        '
        resources.ApplyResources(Me.balance_txt, "balance_txt")
        Me.balance_txt.BackColor = System.Drawing.Color.LightYellow
        Me.balance_txt.Name = "balance_txt"
        Me.balance_txt.ReadOnly = True
        '
        'Label_balance
        '
        resources.ApplyResources(Me.Label_balance, "Label_balance")
        Me.Label_balance.Name = "Label_balance"
        '
        'totalRepaid_txt
        '
        resources.ApplyResources(Me.totalRepaid_txt, "totalRepaid_txt")
        Me.totalRepaid_txt.Name = "totalRepaid_txt"
        '
        'Label_totalRepaid
        '
        resources.ApplyResources(Me.Label_totalRepaid, "Label_totalRepaid")
        Me.Label_totalRepaid.Name = "Label_totalRepaid"
        '
        'monthlyDeduction_txt
        '
        resources.ApplyResources(Me.monthlyDeduction_txt, "monthlyDeduction_txt")
        Me.monthlyDeduction_txt.Name = "monthlyDeduction_txt"
        '
        'Label_monthlyDeduction
        '
        resources.ApplyResources(Me.Label_monthlyDeduction, "Label_monthlyDeduction")
        Me.Label_monthlyDeduction.Name = "Label_monthlyDeduction"
        '
        'loanAmount_txt
        '
        resources.ApplyResources(Me.loanAmount_txt, "loanAmount_txt")
        Me.loanAmount_txt.Name = "loanAmount_txt"
        '
        'Label_loanAmount
        '
        resources.ApplyResources(Me.Label_loanAmount, "Label_loanAmount")
        Me.Label_loanAmount.Name = "Label_loanAmount"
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
        'loanDate_picker
        '
        resources.ApplyResources(Me.loanDate_picker, "loanDate_picker")
        Me.loanDate_picker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.loanDate_picker.Name = "loanDate_picker"
        '
        'Label_loanDate
        '
        resources.ApplyResources(Me.Label_loanDate, "Label_loanDate")
        Me.Label_loanDate.Name = "Label_loanDate"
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
        Me.filterPanel.Controls.Add(Me.closeLoan_btn)
        Me.filterPanel.Controls.Add(Me.quickRepay_btn)
        Me.filterPanel.Controls.Add(Me.search_txt)
        Me.filterPanel.Controls.Add(Me.Label_filterTo)
        Me.filterPanel.Controls.Add(Me.filterTo_picker)
        Me.filterPanel.Controls.Add(Me.Label_filterFrom)
        Me.filterPanel.Controls.Add(Me.filterFrom_picker)
        Me.filterPanel.Controls.Add(Me.allDates_check)
        Me.filterPanel.Controls.Add(Me.filterEmployee_comb)
        Me.filterPanel.Controls.Add(Me.Label_filterEmp)
        Me.filterPanel.Controls.Add(Me.filterStatus_comb)
        Me.filterPanel.Controls.Add(Me.Label_filterStatus)
        Me.filterPanel.Name = "filterPanel"
        '
        'closeLoan_btn
        '
        resources.ApplyResources(Me.closeLoan_btn, "closeLoan_btn")
        Me.closeLoan_btn.BackColor = System.Drawing.Color.SlateGray
        Me.closeLoan_btn.ForeColor = System.Drawing.Color.White
        Me.closeLoan_btn.Name = "closeLoan_btn"
        Me.closeLoan_btn.UseVisualStyleBackColor = False
        '
        'quickRepay_btn
        '
        resources.ApplyResources(Me.quickRepay_btn, "quickRepay_btn")
        Me.quickRepay_btn.BackColor = System.Drawing.Color.MediumSeaGreen
        Me.quickRepay_btn.ForeColor = System.Drawing.Color.White
        Me.quickRepay_btn.Name = "quickRepay_btn"
        Me.quickRepay_btn.UseVisualStyleBackColor = False
        '
        'search_txt
        '
        resources.ApplyResources(Me.search_txt, "search_txt")
        Me.search_txt.Name = "search_txt"
        '
        'Label_filterTo
        '
        resources.ApplyResources(Me.Label_filterTo, "Label_filterTo")
        Me.Label_filterTo.Name = "Label_filterTo"
        '
        'filterTo_picker
        '
        resources.ApplyResources(Me.filterTo_picker, "filterTo_picker")
        Me.filterTo_picker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.filterTo_picker.Name = "filterTo_picker"
        '
        'Label_filterFrom
        '
        resources.ApplyResources(Me.Label_filterFrom, "Label_filterFrom")
        Me.Label_filterFrom.Name = "Label_filterFrom"
        '
        'filterFrom_picker
        '
        resources.ApplyResources(Me.filterFrom_picker, "filterFrom_picker")
        Me.filterFrom_picker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.filterFrom_picker.Name = "filterFrom_picker"
        '
        'allDates_check
        '
        resources.ApplyResources(Me.allDates_check, "allDates_check")
        Me.allDates_check.Checked = True
        Me.allDates_check.CheckState = System.Windows.Forms.CheckState.Checked
        Me.allDates_check.Name = "allDates_check"
        Me.allDates_check.UseVisualStyleBackColor = True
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
        'Employee_loanForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.rightPanel)
        Me.Controls.Add(Me.leftPanel)
        Me.Controls.Add(Me.Headerlabel)
        Me.Name = "Employee_loanForm"
        Me.leftPanel.ResumeLayout(False)
        Me.leftPanel.PerformLayout()
        Me.buttonPanel.ResumeLayout(False)
        Me.rightPanel.ResumeLayout(False)
        CType(Me.records_Gridview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.filterPanel.ResumeLayout(False)
        Me.filterPanel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Headerlabel As Label
    Friend WithEvents leftPanel As Panel
    Friend WithEvents rightPanel As Panel
    Friend WithEvents records_Gridview As DataGridView
    Friend WithEvents filterPanel As Panel
    Friend WithEvents buttonPanel As Panel
    Friend WithEvents exitbtn As Button
    Friend WithEvents refresh_btn As Button
    Friend WithEvents savebtn As Button
    Friend WithEvents Label_employee As Label
    Friend WithEvents employee_comb As ComboBox
    Friend WithEvents Label_loanDate As Label
    Friend WithEvents loanDate_picker As DateTimePicker
    Friend WithEvents Label_status As Label
    Friend WithEvents status_comb As ComboBox
    Friend WithEvents Label_loanAmount As Label
    Friend WithEvents loanAmount_txt As TextBox
    Friend WithEvents Label_monthlyDeduction As Label
    Friend WithEvents monthlyDeduction_txt As TextBox
    Friend WithEvents Label_totalRepaid As Label
    Friend WithEvents totalRepaid_txt As TextBox
    Friend WithEvents Label_balance As Label
    Friend WithEvents balance_txt As TextBox
    Friend WithEvents Label_paymentMethod As Label
    Friend WithEvents paymentMethod_comb As ComboBox
    Friend WithEvents Label_voucherNo As Label
    Friend WithEvents voucherNo_txt As TextBox
    Friend WithEvents Label_reason As Label
    Friend WithEvents reason_txt As TextBox
    Friend WithEvents Label_filterStatus As Label
    Friend WithEvents filterStatus_comb As ComboBox
    Friend WithEvents Label_filterEmp As Label
    Friend WithEvents filterEmployee_comb As ComboBox
    Friend WithEvents allDates_check As CheckBox
    Friend WithEvents Label_filterFrom As Label
    Friend WithEvents filterFrom_picker As DateTimePicker
    Friend WithEvents Label_filterTo As Label
    Friend WithEvents filterTo_picker As DateTimePicker
    Friend WithEvents search_txt As TextBox
    Friend WithEvents quickRepay_btn As Button
    Friend WithEvents closeLoan_btn As Button
End Class
