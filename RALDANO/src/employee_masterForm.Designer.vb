<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Employee_masterForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Employee_masterForm))
        Me.Label_totalSalary = New System.Windows.Forms.Label()
        Me.otherAllowance_txt = New System.Windows.Forms.TextBox()
        Me.Label_other = New System.Windows.Forms.Label()
        Me.statuscheckbox = New System.Windows.Forms.CheckBox()
        Me.joiningDate_picker = New System.Windows.Forms.DateTimePicker()
        Me.Label_joining = New System.Windows.Forms.Label()
        Me.dob_picker = New System.Windows.Forms.DateTimePicker()
        Me.bank_account_no_txt = New System.Windows.Forms.TextBox()
        Me.Label_bankAcc = New System.Windows.Forms.Label()
        Me.bank_name_txt = New System.Windows.Forms.TextBox()
        Me.Label_bankName = New System.Windows.Forms.Label()
        Me.Label_dob = New System.Windows.Forms.Label()
        Me.workingLocation_comb = New System.Windows.Forms.ComboBox()
        Me.Label_loc = New System.Windows.Forms.Label()
        Me.designation_comb = New System.Windows.Forms.ComboBox()
        Me.Label_desig = New System.Windows.Forms.Label()
        Me.department_comb = New System.Windows.Forms.ComboBox()
        Me.Label_dept = New System.Windows.Forms.Label()
        Me.lastname_ar_txt = New System.Windows.Forms.TextBox()
        Me.Label_iban = New System.Windows.Forms.Label()
        Me.totalSalary_txt = New System.Windows.Forms.TextBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.iban_number_txt = New System.Windows.Forms.TextBox()
        Me.foodAllowance_txt = New System.Windows.Forms.TextBox()
        Me.Label_food = New System.Windows.Forms.Label()
        Me.transportAllowance_txt = New System.Windows.Forms.TextBox()
        Me.Label_transport = New System.Windows.Forms.Label()
        Me.housingAllowance_txt = New System.Windows.Forms.TextBox()
        Me.Label_housing = New System.Windows.Forms.Label()
        Me.basicSalary_txt = New System.Windows.Forms.TextBox()
        Me.Label_basic = New System.Windows.Forms.Label()
        Me.Label_lnAr = New System.Windows.Forms.Label()
        Me.lastname_txt = New System.Windows.Forms.TextBox()
        Me.fistname_ar_txt = New System.Windows.Forms.TextBox()
        Me.Label_fnAr = New System.Windows.Forms.Label()
        Me.Label_lnEn = New System.Windows.Forms.Label()
        Me.fistname_txt = New System.Windows.Forms.TextBox()
        Me.Label_fnEn = New System.Windows.Forms.Label()
        Me.gender_comb = New System.Windows.Forms.ComboBox()
        Me.Label_gender = New System.Windows.Forms.Label()
        Me.employeeId_txt = New System.Windows.Forms.TextBox()
        Me.Label_empId = New System.Windows.Forms.Label()
        Me.bottomPanel = New System.Windows.Forms.Panel()
        Me.exitbtn = New System.Windows.Forms.Button()
        Me.refresh_btn = New System.Windows.Forms.Button()
        Me.savebtn = New System.Windows.Forms.Button()
        Me.Headerlabel = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.passport_txt = New System.Windows.Forms.TextBox()
        Me.Label_passport = New System.Windows.Forms.Label()
        Me.idNumber_txt = New System.Windows.Forms.TextBox()
        Me.Label_idNum = New System.Windows.Forms.Label()
        Me.address_txt = New System.Windows.Forms.TextBox()
        Me.Label_address = New System.Windows.Forms.Label()
        Me.email_txt = New System.Windows.Forms.TextBox()
        Me.Label_email = New System.Windows.Forms.Label()
        Me.mobile_txt = New System.Windows.Forms.TextBox()
        Me.Label_mobile = New System.Windows.Forms.Label()
        Me.TabPage3.SuspendLayout()
        Me.bottomPanel.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label_totalSalary
        '
        resources.ApplyResources(Me.Label_totalSalary, "Label_totalSalary")
        Me.Label_totalSalary.Name = "Label_totalSalary"
        '
        'otherAllowance_txt
        '
        resources.ApplyResources(Me.otherAllowance_txt, "otherAllowance_txt")
        Me.otherAllowance_txt.Name = "otherAllowance_txt"
        '
        'Label_other
        '
        resources.ApplyResources(Me.Label_other, "Label_other")
        Me.Label_other.Name = "Label_other"
        '
        'statuscheckbox
        '
        resources.ApplyResources(Me.statuscheckbox, "statuscheckbox")
        Me.statuscheckbox.Checked = True
        Me.statuscheckbox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.statuscheckbox.Name = "statuscheckbox"
        Me.statuscheckbox.UseVisualStyleBackColor = True
        '
        'joiningDate_picker
        '
        resources.ApplyResources(Me.joiningDate_picker, "joiningDate_picker")
        Me.joiningDate_picker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.joiningDate_picker.Name = "joiningDate_picker"
        '
        'Label_joining
        '
        resources.ApplyResources(Me.Label_joining, "Label_joining")
        Me.Label_joining.Name = "Label_joining"
        '
        'dob_picker
        '
        resources.ApplyResources(Me.dob_picker, "dob_picker")
        Me.dob_picker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dob_picker.Name = "dob_picker"
        '
        'bank_account_no_txt
        '
        resources.ApplyResources(Me.bank_account_no_txt, "bank_account_no_txt")
        Me.bank_account_no_txt.Name = "bank_account_no_txt"
        '
        'Label_bankAcc
        '
        resources.ApplyResources(Me.Label_bankAcc, "Label_bankAcc")
        Me.Label_bankAcc.Name = "Label_bankAcc"
        '
        'bank_name_txt
        '
        resources.ApplyResources(Me.bank_name_txt, "bank_name_txt")
        Me.bank_name_txt.Name = "bank_name_txt"
        '
        'Label_bankName
        '
        resources.ApplyResources(Me.Label_bankName, "Label_bankName")
        Me.Label_bankName.Name = "Label_bankName"
        '
        'Label_dob
        '
        resources.ApplyResources(Me.Label_dob, "Label_dob")
        Me.Label_dob.Name = "Label_dob"
        '
        'workingLocation_comb
        '
        resources.ApplyResources(Me.workingLocation_comb, "workingLocation_comb")
        Me.workingLocation_comb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.workingLocation_comb.FormattingEnabled = True
        Me.workingLocation_comb.Name = "workingLocation_comb"
        '
        'Label_loc
        '
        resources.ApplyResources(Me.Label_loc, "Label_loc")
        Me.Label_loc.Name = "Label_loc"
        '
        'designation_comb
        '
        resources.ApplyResources(Me.designation_comb, "designation_comb")
        Me.designation_comb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.designation_comb.FormattingEnabled = True
        Me.designation_comb.Name = "designation_comb"
        '
        'Label_desig
        '
        resources.ApplyResources(Me.Label_desig, "Label_desig")
        Me.Label_desig.Name = "Label_desig"
        '
        'department_comb
        '
        resources.ApplyResources(Me.department_comb, "department_comb")
        Me.department_comb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.department_comb.FormattingEnabled = True
        Me.department_comb.Name = "department_comb"
        '
        'Label_dept
        '
        resources.ApplyResources(Me.Label_dept, "Label_dept")
        Me.Label_dept.Name = "Label_dept"
        '
        'lastname_ar_txt
        '
        resources.ApplyResources(Me.lastname_ar_txt, "lastname_ar_txt")
        Me.lastname_ar_txt.Name = "lastname_ar_txt"
        '
        'Label_iban
        '
        resources.ApplyResources(Me.Label_iban, "Label_iban")
        Me.Label_iban.Name = "Label_iban"
        '
        'totalSalary_txt
        '
        resources.ApplyResources(Me.totalSalary_txt, "totalSalary_txt")
        Me.totalSalary_txt.BackColor = System.Drawing.Color.LightYellow
        Me.totalSalary_txt.Name = "totalSalary_txt"
        Me.totalSalary_txt.ReadOnly = True
        '
        'TabPage3
        '
        resources.ApplyResources(Me.TabPage3, "TabPage3")
        Me.TabPage3.BackColor = System.Drawing.Color.White
        Me.TabPage3.Controls.Add(Me.iban_number_txt)
        Me.TabPage3.Controls.Add(Me.Label_iban)
        Me.TabPage3.Controls.Add(Me.bank_account_no_txt)
        Me.TabPage3.Controls.Add(Me.Label_bankAcc)
        Me.TabPage3.Controls.Add(Me.bank_name_txt)
        Me.TabPage3.Controls.Add(Me.Label_bankName)
        Me.TabPage3.Controls.Add(Me.totalSalary_txt)
        Me.TabPage3.Controls.Add(Me.Label_totalSalary)
        Me.TabPage3.Controls.Add(Me.otherAllowance_txt)
        Me.TabPage3.Controls.Add(Me.Label_other)
        Me.TabPage3.Controls.Add(Me.foodAllowance_txt)
        Me.TabPage3.Controls.Add(Me.Label_food)
        Me.TabPage3.Controls.Add(Me.transportAllowance_txt)
        Me.TabPage3.Controls.Add(Me.Label_transport)
        Me.TabPage3.Controls.Add(Me.housingAllowance_txt)
        Me.TabPage3.Controls.Add(Me.Label_housing)
        Me.TabPage3.Controls.Add(Me.basicSalary_txt)
        Me.TabPage3.Controls.Add(Me.Label_basic)
        Me.TabPage3.Name = "TabPage3"
        '
        'iban_number_txt
        '
        resources.ApplyResources(Me.iban_number_txt, "iban_number_txt")
        Me.iban_number_txt.Name = "iban_number_txt"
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
        'Label_lnAr
        '
        resources.ApplyResources(Me.Label_lnAr, "Label_lnAr")
        Me.Label_lnAr.Name = "Label_lnAr"
        '
        'lastname_txt
        '
        resources.ApplyResources(Me.lastname_txt, "lastname_txt")
        Me.lastname_txt.Name = "lastname_txt"
        '
        'fistname_ar_txt
        '
        resources.ApplyResources(Me.fistname_ar_txt, "fistname_ar_txt")
        Me.fistname_ar_txt.Name = "fistname_ar_txt"
        '
        'Label_fnAr
        '
        resources.ApplyResources(Me.Label_fnAr, "Label_fnAr")
        Me.Label_fnAr.Name = "Label_fnAr"
        '
        'Label_lnEn
        '
        resources.ApplyResources(Me.Label_lnEn, "Label_lnEn")
        Me.Label_lnEn.Name = "Label_lnEn"
        '
        'fistname_txt
        '
        resources.ApplyResources(Me.fistname_txt, "fistname_txt")
        Me.fistname_txt.Name = "fistname_txt"
        '
        'Label_fnEn
        '
        resources.ApplyResources(Me.Label_fnEn, "Label_fnEn")
        Me.Label_fnEn.Name = "Label_fnEn"
        '
        'gender_comb
        '
        resources.ApplyResources(Me.gender_comb, "gender_comb")
        Me.gender_comb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.gender_comb.FormattingEnabled = True
        Me.gender_comb.Items.AddRange(New Object() {resources.GetString("gender_comb.Items"), resources.GetString("gender_comb.Items1")})
        Me.gender_comb.Name = "gender_comb"
        '
        'Label_gender
        '
        resources.ApplyResources(Me.Label_gender, "Label_gender")
        Me.Label_gender.Name = "Label_gender"
        '
        'employeeId_txt
        '
        resources.ApplyResources(Me.employeeId_txt, "employeeId_txt")
        Me.employeeId_txt.Name = "employeeId_txt"
        '
        'Label_empId
        '
        resources.ApplyResources(Me.Label_empId, "Label_empId")
        Me.Label_empId.Name = "Label_empId"
        '
        'bottomPanel
        '
        resources.ApplyResources(Me.bottomPanel, "bottomPanel")
        Me.bottomPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.bottomPanel.Controls.Add(Me.exitbtn)
        Me.bottomPanel.Controls.Add(Me.refresh_btn)
        Me.bottomPanel.Controls.Add(Me.savebtn)
        Me.bottomPanel.Name = "bottomPanel"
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
        'Headerlabel
        '
        resources.ApplyResources(Me.Headerlabel, "Headerlabel")
        Me.Headerlabel.BackColor = System.Drawing.Color.MediumTurquoise
        Me.Headerlabel.Name = "Headerlabel"
        '
        'TabControl1
        '
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        '
        'TabPage1
        '
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.BackColor = System.Drawing.Color.White
        Me.TabPage1.Controls.Add(Me.statuscheckbox)
        Me.TabPage1.Controls.Add(Me.joiningDate_picker)
        Me.TabPage1.Controls.Add(Me.Label_joining)
        Me.TabPage1.Controls.Add(Me.dob_picker)
        Me.TabPage1.Controls.Add(Me.Label_dob)
        Me.TabPage1.Controls.Add(Me.workingLocation_comb)
        Me.TabPage1.Controls.Add(Me.Label_loc)
        Me.TabPage1.Controls.Add(Me.designation_comb)
        Me.TabPage1.Controls.Add(Me.Label_desig)
        Me.TabPage1.Controls.Add(Me.department_comb)
        Me.TabPage1.Controls.Add(Me.Label_dept)
        Me.TabPage1.Controls.Add(Me.lastname_ar_txt)
        Me.TabPage1.Controls.Add(Me.Label_lnAr)
        Me.TabPage1.Controls.Add(Me.fistname_ar_txt)
        Me.TabPage1.Controls.Add(Me.Label_fnAr)
        Me.TabPage1.Controls.Add(Me.lastname_txt)
        Me.TabPage1.Controls.Add(Me.Label_lnEn)
        Me.TabPage1.Controls.Add(Me.fistname_txt)
        Me.TabPage1.Controls.Add(Me.Label_fnEn)
        Me.TabPage1.Controls.Add(Me.gender_comb)
        Me.TabPage1.Controls.Add(Me.Label_gender)
        Me.TabPage1.Controls.Add(Me.employeeId_txt)
        Me.TabPage1.Controls.Add(Me.Label_empId)
        Me.TabPage1.Name = "TabPage1"
        '
        'TabPage2
        '
        resources.ApplyResources(Me.TabPage2, "TabPage2")
        Me.TabPage2.BackColor = System.Drawing.Color.White
        Me.TabPage2.Controls.Add(Me.passport_txt)
        Me.TabPage2.Controls.Add(Me.Label_passport)
        Me.TabPage2.Controls.Add(Me.idNumber_txt)
        Me.TabPage2.Controls.Add(Me.Label_idNum)
        Me.TabPage2.Controls.Add(Me.address_txt)
        Me.TabPage2.Controls.Add(Me.Label_address)
        Me.TabPage2.Controls.Add(Me.email_txt)
        Me.TabPage2.Controls.Add(Me.Label_email)
        Me.TabPage2.Controls.Add(Me.mobile_txt)
        Me.TabPage2.Controls.Add(Me.Label_mobile)
        Me.TabPage2.Name = "TabPage2"
        '
        'passport_txt
        '
        resources.ApplyResources(Me.passport_txt, "passport_txt")
        Me.passport_txt.Name = "passport_txt"
        '
        'Label_passport
        '
        resources.ApplyResources(Me.Label_passport, "Label_passport")
        Me.Label_passport.Name = "Label_passport"
        '
        'idNumber_txt
        '
        resources.ApplyResources(Me.idNumber_txt, "idNumber_txt")
        Me.idNumber_txt.Name = "idNumber_txt"
        '
        'Label_idNum
        '
        resources.ApplyResources(Me.Label_idNum, "Label_idNum")
        Me.Label_idNum.Name = "Label_idNum"
        '
        'address_txt
        '
        resources.ApplyResources(Me.address_txt, "address_txt")
        Me.address_txt.Name = "address_txt"
        '
        'Label_address
        '
        resources.ApplyResources(Me.Label_address, "Label_address")
        Me.Label_address.Name = "Label_address"
        '
        'email_txt
        '
        resources.ApplyResources(Me.email_txt, "email_txt")
        Me.email_txt.Name = "email_txt"
        '
        'Label_email
        '
        resources.ApplyResources(Me.Label_email, "Label_email")
        Me.Label_email.Name = "Label_email"
        '
        'mobile_txt
        '
        resources.ApplyResources(Me.mobile_txt, "mobile_txt")
        Me.mobile_txt.Name = "mobile_txt"
        '
        'Label_mobile
        '
        resources.ApplyResources(Me.Label_mobile, "Label_mobile")
        Me.Label_mobile.Name = "Label_mobile"
        '
        'Employee_masterForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.bottomPanel)
        Me.Controls.Add(Me.Headerlabel)
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "Employee_masterForm"
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.bottomPanel.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Label_totalSalary As Label
    Friend WithEvents otherAllowance_txt As TextBox
    Friend WithEvents Label_other As Label
    Friend WithEvents statuscheckbox As CheckBox
    Friend WithEvents joiningDate_picker As DateTimePicker
    Friend WithEvents Label_joining As Label
    Friend WithEvents dob_picker As DateTimePicker
    Friend WithEvents bank_account_no_txt As TextBox
    Friend WithEvents Label_bankAcc As Label
    Friend WithEvents bank_name_txt As TextBox
    Friend WithEvents Label_bankName As Label
    Friend WithEvents Label_dob As Label
    Friend WithEvents workingLocation_comb As ComboBox
    Friend WithEvents Label_loc As Label
    Friend WithEvents designation_comb As ComboBox
    Friend WithEvents Label_desig As Label
    Friend WithEvents department_comb As ComboBox
    Friend WithEvents Label_dept As Label
    Friend WithEvents lastname_ar_txt As TextBox
    Friend WithEvents Label_iban As Label
    Friend WithEvents totalSalary_txt As TextBox
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents iban_number_txt As TextBox
    Friend WithEvents foodAllowance_txt As TextBox
    Friend WithEvents Label_food As Label
    Friend WithEvents transportAllowance_txt As TextBox
    Friend WithEvents Label_transport As Label
    Friend WithEvents housingAllowance_txt As TextBox
    Friend WithEvents Label_housing As Label
    Friend WithEvents basicSalary_txt As TextBox
    Friend WithEvents Label_basic As Label
    Friend WithEvents Label_lnAr As Label
    Friend WithEvents lastname_txt As TextBox
    Friend WithEvents fistname_ar_txt As TextBox
    Friend WithEvents Label_fnAr As Label
    Friend WithEvents Label_lnEn As Label
    Friend WithEvents fistname_txt As TextBox
    Friend WithEvents Label_fnEn As Label
    Friend WithEvents gender_comb As ComboBox
    Friend WithEvents Label_gender As Label
    Friend WithEvents employeeId_txt As TextBox
    Friend WithEvents Label_empId As Label
    Friend WithEvents bottomPanel As Panel
    Friend WithEvents exitbtn As Button
    Friend WithEvents refresh_btn As Button
    Friend WithEvents savebtn As Button
    Friend WithEvents Headerlabel As Label
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents passport_txt As TextBox
    Friend WithEvents Label_passport As Label
    Friend WithEvents idNumber_txt As TextBox
    Friend WithEvents Label_idNum As Label
    Friend WithEvents address_txt As TextBox
    Friend WithEvents Label_address As Label
    Friend WithEvents email_txt As TextBox
    Friend WithEvents Label_email As Label
    Friend WithEvents mobile_txt As TextBox
    Friend WithEvents Label_mobile As Label
End Class
