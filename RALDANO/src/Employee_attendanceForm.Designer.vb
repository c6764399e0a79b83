<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Employee_attendanceForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(Employee_attendanceForm))
        Me.Headerlabel = New System.Windows.Forms.Label()
        Me.leftPanel = New System.Windows.Forms.Panel()
        Me.buttonPanel = New System.Windows.Forms.Panel()
        Me.exitbtn = New System.Windows.Forms.Button()
        Me.refresh_btn = New System.Windows.Forms.Button()
        Me.savebtn = New System.Windows.Forms.Button()
        Me.notes_txt = New System.Windows.Forms.TextBox()
        Me.Label_notes = New System.Windows.Forms.Label()
        Me.overtimeHours_txt = New System.Windows.Forms.TextBox()
        Me.Label_overtime = New System.Windows.Forms.Label()
        Me.workingHours_txt = New System.Windows.Forms.TextBox()
        Me.Label_workingHours = New System.Windows.Forms.Label()
        Me.checkout_picker = New System.Windows.Forms.DateTimePicker()
        Me.Label_checkout = New System.Windows.Forms.Label()
        Me.checkin_picker = New System.Windows.Forms.DateTimePicker()
        Me.Label_checkin = New System.Windows.Forms.Label()
        Me.status_comb = New System.Windows.Forms.ComboBox()
        Me.Label_status = New System.Windows.Forms.Label()
        Me.employee_comb = New System.Windows.Forms.ComboBox()
        Me.Label_employee = New System.Windows.Forms.Label()
        Me.attendanceDate_picker = New System.Windows.Forms.DateTimePicker()
        Me.Label_date = New System.Windows.Forms.Label()
        Me.rightPanel = New System.Windows.Forms.Panel()
        Me.records_Gridview = New System.Windows.Forms.DataGridView()
        Me.filterPanel = New System.Windows.Forms.Panel()
        Me.markAllPresent_btn = New System.Windows.Forms.Button()
        Me.search_txt = New System.Windows.Forms.TextBox()
        Me.filterStatus_comb = New System.Windows.Forms.ComboBox()
        Me.allDates_check = New System.Windows.Forms.CheckBox()
        Me.filterDate_picker = New System.Windows.Forms.DateTimePicker()
        Me.Label_filterDate = New System.Windows.Forms.Label()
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
        Me.leftPanel.Controls.Add(Me.overtimeHours_txt)
        Me.leftPanel.Controls.Add(Me.Label_overtime)
        Me.leftPanel.Controls.Add(Me.workingHours_txt)
        Me.leftPanel.Controls.Add(Me.Label_workingHours)
        Me.leftPanel.Controls.Add(Me.checkout_picker)
        Me.leftPanel.Controls.Add(Me.Label_checkout)
        Me.leftPanel.Controls.Add(Me.checkin_picker)
        Me.leftPanel.Controls.Add(Me.Label_checkin)
        Me.leftPanel.Controls.Add(Me.status_comb)
        Me.leftPanel.Controls.Add(Me.Label_status)
        Me.leftPanel.Controls.Add(Me.employee_comb)
        Me.leftPanel.Controls.Add(Me.Label_employee)
        Me.leftPanel.Controls.Add(Me.attendanceDate_picker)
        Me.leftPanel.Controls.Add(Me.Label_date)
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
        'overtimeHours_txt
        '
        resources.ApplyResources(Me.overtimeHours_txt, "overtimeHours_txt")
        Me.overtimeHours_txt.Name = "overtimeHours_txt"
        '
        'Label_overtime
        '
        resources.ApplyResources(Me.Label_overtime, "Label_overtime")
        Me.Label_overtime.Name = "Label_overtime"
        '
        'workingHours_txt
        '
        resources.ApplyResources(Me.workingHours_txt, "workingHours_txt")
        Me.workingHours_txt.Name = "workingHours_txt"
        '
        'Label_workingHours
        '
        resources.ApplyResources(Me.Label_workingHours, "Label_workingHours")
        Me.Label_workingHours.Name = "Label_workingHours"
        '
        'checkout_picker
        '
        resources.ApplyResources(Me.checkout_picker, "checkout_picker")
        Me.checkout_picker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.checkout_picker.Name = "checkout_picker"
        Me.checkout_picker.ShowUpDown = True
        '
        'Label_checkout
        '
        resources.ApplyResources(Me.Label_checkout, "Label_checkout")
        Me.Label_checkout.Name = "Label_checkout"
        '
        'checkin_picker
        '
        resources.ApplyResources(Me.checkin_picker, "checkin_picker")
        Me.checkin_picker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.checkin_picker.Name = "checkin_picker"
        Me.checkin_picker.ShowUpDown = True
        '
        'Label_checkin
        '
        resources.ApplyResources(Me.Label_checkin, "Label_checkin")
        Me.Label_checkin.Name = "Label_checkin"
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
        'attendanceDate_picker
        '
        resources.ApplyResources(Me.attendanceDate_picker, "attendanceDate_picker")
        Me.attendanceDate_picker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.attendanceDate_picker.Name = "attendanceDate_picker"
        '
        'Label_date
        '
        resources.ApplyResources(Me.Label_date, "Label_date")
        Me.Label_date.Name = "Label_date"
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
        Me.records_Gridview.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.records_Gridview.MultiSelect = False
        Me.records_Gridview.Name = "records_Gridview"
        Me.records_Gridview.RowHeadersVisible = False
        Me.records_Gridview.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'filterPanel
        '
        resources.ApplyResources(Me.filterPanel, "filterPanel")
        Me.filterPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.filterPanel.Controls.Add(Me.markAllPresent_btn)
        Me.filterPanel.Controls.Add(Me.search_txt)
        Me.filterPanel.Controls.Add(Me.filterStatus_comb)
        Me.filterPanel.Controls.Add(Me.allDates_check)
        Me.filterPanel.Controls.Add(Me.filterDate_picker)
        Me.filterPanel.Controls.Add(Me.Label_filterDate)
        Me.filterPanel.Name = "filterPanel"
        '
        'markAllPresent_btn
        '
        resources.ApplyResources(Me.markAllPresent_btn, "markAllPresent_btn")
        Me.markAllPresent_btn.BackColor = System.Drawing.Color.MediumSeaGreen
        Me.markAllPresent_btn.ForeColor = System.Drawing.Color.White
        Me.markAllPresent_btn.Name = "markAllPresent_btn"
        Me.markAllPresent_btn.UseVisualStyleBackColor = False
        '
        'search_txt
        '
        resources.ApplyResources(Me.search_txt, "search_txt")
        Me.search_txt.Name = "search_txt"
        '
        'filterStatus_comb
        '
        resources.ApplyResources(Me.filterStatus_comb, "filterStatus_comb")
        Me.filterStatus_comb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.filterStatus_comb.FormattingEnabled = True
        Me.filterStatus_comb.Name = "filterStatus_comb"
        '
        'allDates_check
        '
        resources.ApplyResources(Me.allDates_check, "allDates_check")
        Me.allDates_check.Name = "allDates_check"
        Me.allDates_check.UseVisualStyleBackColor = True
        '
        'filterDate_picker
        '
        resources.ApplyResources(Me.filterDate_picker, "filterDate_picker")
        Me.filterDate_picker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.filterDate_picker.Name = "filterDate_picker"
        '
        'Label_filterDate
        '
        resources.ApplyResources(Me.Label_filterDate, "Label_filterDate")
        Me.Label_filterDate.Name = "Label_filterDate"
        '
        'Employee_attendanceForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.rightPanel)
        Me.Controls.Add(Me.leftPanel)
        Me.Controls.Add(Me.Headerlabel)
        Me.Name = "Employee_attendanceForm"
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
    Friend WithEvents Label_date As Label
    Friend WithEvents attendanceDate_picker As DateTimePicker
    Friend WithEvents Label_employee As Label
    Friend WithEvents employee_comb As ComboBox
    Friend WithEvents Label_status As Label
    Friend WithEvents status_comb As ComboBox
    Friend WithEvents Label_checkin As Label
    Friend WithEvents checkin_picker As DateTimePicker
    Friend WithEvents Label_checkout As Label
    Friend WithEvents checkout_picker As DateTimePicker
    Friend WithEvents Label_workingHours As Label
    Friend WithEvents workingHours_txt As TextBox
    Friend WithEvents Label_overtime As Label
    Friend WithEvents overtimeHours_txt As TextBox
    Friend WithEvents Label_notes As Label
    Friend WithEvents notes_txt As TextBox
    Friend WithEvents Label_filterDate As Label
    Friend WithEvents filterDate_picker As DateTimePicker
    Friend WithEvents allDates_check As CheckBox
    Friend WithEvents filterStatus_comb As ComboBox
    Friend WithEvents search_txt As TextBox
    Friend WithEvents markAllPresent_btn As Button
End Class
