<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Employee_leaveForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Employee_leaveForm))
        Me.Headerlabel = New System.Windows.Forms.Label()
        Me.leftPanel = New System.Windows.Forms.Panel()
        Me.buttonPanel = New System.Windows.Forms.Panel()
        Me.exitbtn = New System.Windows.Forms.Button()
        Me.refresh_btn = New System.Windows.Forms.Button()
        Me.savebtn = New System.Windows.Forms.Button()
        Me.notes_txt = New System.Windows.Forms.TextBox()
        Me.Label_notes = New System.Windows.Forms.Label()
        Me.reason_txt = New System.Windows.Forms.TextBox()
        Me.Label_reason = New System.Windows.Forms.Label()
        Me.approvedBy_comb = New System.Windows.Forms.ComboBox()
        Me.Label_approvedBy = New System.Windows.Forms.Label()
        Me.appliedDate_picker = New System.Windows.Forms.DateTimePicker()
        Me.Label_appliedDate = New System.Windows.Forms.Label()
        Me.status_comb = New System.Windows.Forms.ComboBox()
        Me.Label_status = New System.Windows.Forms.Label()
        Me.days_txt = New System.Windows.Forms.TextBox()
        Me.Label_days = New System.Windows.Forms.Label()
        Me.endDate_picker = New System.Windows.Forms.DateTimePicker()
        Me.Label_endDate = New System.Windows.Forms.Label()
        Me.startDate_picker = New System.Windows.Forms.DateTimePicker()
        Me.Label_startDate = New System.Windows.Forms.Label()
        Me.leaveType_comb = New System.Windows.Forms.ComboBox()
        Me.Label_leaveType = New System.Windows.Forms.Label()
        Me.employee_comb = New System.Windows.Forms.ComboBox()
        Me.Label_employee = New System.Windows.Forms.Label()
        Me.rightPanel = New System.Windows.Forms.Panel()
        Me.records_Gridview = New System.Windows.Forms.DataGridView()
        Me.filterPanel = New System.Windows.Forms.Panel()
        Me.quickReject_btn = New System.Windows.Forms.Button()
        Me.quickApprove_btn = New System.Windows.Forms.Button()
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
        Me.leftPanel.Controls.Add(Me.notes_txt)
        Me.leftPanel.Controls.Add(Me.Label_notes)
        Me.leftPanel.Controls.Add(Me.reason_txt)
        Me.leftPanel.Controls.Add(Me.Label_reason)
        Me.leftPanel.Controls.Add(Me.approvedBy_comb)
        Me.leftPanel.Controls.Add(Me.Label_approvedBy)
        Me.leftPanel.Controls.Add(Me.appliedDate_picker)
        Me.leftPanel.Controls.Add(Me.Label_appliedDate)
        Me.leftPanel.Controls.Add(Me.status_comb)
        Me.leftPanel.Controls.Add(Me.Label_status)
        Me.leftPanel.Controls.Add(Me.days_txt)
        Me.leftPanel.Controls.Add(Me.Label_days)
        Me.leftPanel.Controls.Add(Me.endDate_picker)
        Me.leftPanel.Controls.Add(Me.Label_endDate)
        Me.leftPanel.Controls.Add(Me.startDate_picker)
        Me.leftPanel.Controls.Add(Me.Label_startDate)
        Me.leftPanel.Controls.Add(Me.leaveType_comb)
        Me.leftPanel.Controls.Add(Me.Label_leaveType)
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
        'approvedBy_comb
        '
        resources.ApplyResources(Me.approvedBy_comb, "approvedBy_comb")
        Me.approvedBy_comb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.approvedBy_comb.FormattingEnabled = True
        Me.approvedBy_comb.Name = "approvedBy_comb"
        '
        'Label_approvedBy
        '
        resources.ApplyResources(Me.Label_approvedBy, "Label_approvedBy")
        Me.Label_approvedBy.Name = "Label_approvedBy"
        '
        'appliedDate_picker
        '
        resources.ApplyResources(Me.appliedDate_picker, "appliedDate_picker")
        Me.appliedDate_picker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.appliedDate_picker.Name = "appliedDate_picker"
        '
        'Label_appliedDate
        '
        resources.ApplyResources(Me.Label_appliedDate, "Label_appliedDate")
        Me.Label_appliedDate.Name = "Label_appliedDate"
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
        'days_txt
        '
        resources.ApplyResources(Me.days_txt, "days_txt")
        Me.days_txt.Name = "days_txt"
        '
        'Label_days
        '
        resources.ApplyResources(Me.Label_days, "Label_days")
        Me.Label_days.Name = "Label_days"
        '
        'endDate_picker
        '
        resources.ApplyResources(Me.endDate_picker, "endDate_picker")
        Me.endDate_picker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.endDate_picker.Name = "endDate_picker"
        '
        'Label_endDate
        '
        resources.ApplyResources(Me.Label_endDate, "Label_endDate")
        Me.Label_endDate.Name = "Label_endDate"
        '
        'startDate_picker
        '
        resources.ApplyResources(Me.startDate_picker, "startDate_picker")
        Me.startDate_picker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.startDate_picker.Name = "startDate_picker"
        '
        'Label_startDate
        '
        resources.ApplyResources(Me.Label_startDate, "Label_startDate")
        Me.Label_startDate.Name = "Label_startDate"
        '
        'leaveType_comb
        '
        resources.ApplyResources(Me.leaveType_comb, "leaveType_comb")
        Me.leaveType_comb.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.leaveType_comb.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.leaveType_comb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.leaveType_comb.FormattingEnabled = True
        Me.leaveType_comb.Name = "leaveType_comb"
        '
        'Label_leaveType
        '
        resources.ApplyResources(Me.Label_leaveType, "Label_leaveType")
        Me.Label_leaveType.Name = "Label_leaveType"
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
        Me.filterPanel.Controls.Add(Me.quickReject_btn)
        Me.filterPanel.Controls.Add(Me.quickApprove_btn)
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
        'quickReject_btn
        '
        resources.ApplyResources(Me.quickReject_btn, "quickReject_btn")
        Me.quickReject_btn.BackColor = System.Drawing.Color.Crimson
        Me.quickReject_btn.ForeColor = System.Drawing.Color.White
        Me.quickReject_btn.Name = "quickReject_btn"
        Me.quickReject_btn.UseVisualStyleBackColor = False
        '
        'quickApprove_btn
        '
        resources.ApplyResources(Me.quickApprove_btn, "quickApprove_btn")
        Me.quickApprove_btn.BackColor = System.Drawing.Color.MediumSeaGreen
        Me.quickApprove_btn.ForeColor = System.Drawing.Color.White
        Me.quickApprove_btn.Name = "quickApprove_btn"
        Me.quickApprove_btn.UseVisualStyleBackColor = False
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
        'Employee_leaveForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.rightPanel)
        Me.Controls.Add(Me.leftPanel)
        Me.Controls.Add(Me.Headerlabel)
        Me.Name = "Employee_leaveForm"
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
    Friend WithEvents Label_leaveType As Label
    Friend WithEvents leaveType_comb As ComboBox
    Friend WithEvents Label_startDate As Label
    Friend WithEvents startDate_picker As DateTimePicker
    Friend WithEvents Label_endDate As Label
    Friend WithEvents endDate_picker As DateTimePicker
    Friend WithEvents Label_days As Label
    Friend WithEvents days_txt As TextBox
    Friend WithEvents Label_status As Label
    Friend WithEvents status_comb As ComboBox
    Friend WithEvents Label_appliedDate As Label
    Friend WithEvents appliedDate_picker As DateTimePicker
    Friend WithEvents Label_approvedBy As Label
    Friend WithEvents approvedBy_comb As ComboBox
    Friend WithEvents Label_reason As Label
    Friend WithEvents reason_txt As TextBox
    Friend WithEvents Label_notes As Label
    Friend WithEvents notes_txt As TextBox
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
    Friend WithEvents quickApprove_btn As Button
    Friend WithEvents quickReject_btn As Button
End Class
