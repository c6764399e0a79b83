<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class staff_master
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(staff_master))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.login_id_txt = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.overtime_cal_comb = New System.Windows.Forms.ComboBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.exitbtn = New System.Windows.Forms.Button()
        Me.deletebtn = New System.Windows.Forms.Button()
        Me.clearbtn = New System.Windows.Forms.Button()
        Me.savebtn = New System.Windows.Forms.Button()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.date_of_birth = New System.Windows.Forms.DateTimePicker()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.female_rad = New System.Windows.Forms.RadioButton()
        Me.male_rad = New System.Windows.Forms.RadioButton()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.designation_txt = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.joining_date = New System.Windows.Forms.DateTimePicker()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.over_time_txt = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.auto_num_check = New System.Windows.Forms.CheckBox()
        Me.transportation_txt = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Food_allowance_txt = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.id3 = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.id2 = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.id1 = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.commission_txt = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.HRA_txt = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.basic_salary_txt = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.browsebtn = New System.Windows.Forms.Button()
        Me.state_txt = New System.Windows.Forms.ComboBox()
        Me.email_txt = New System.Windows.Forms.TextBox()
        Me.mobile_txt = New System.Windows.Forms.TextBox()
        Me.country_txt = New System.Windows.Forms.TextBox()
        Me.district_txt = New System.Windows.Forms.TextBox()
        Me.po_txt = New System.Windows.Forms.TextBox()
        Me.place_txt = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.third_name_txt = New System.Windows.Forms.TextBox()
        Me.second_name_txt = New System.Windows.Forms.TextBox()
        Me.first_name_txt = New System.Windows.Forms.TextBox()
        Me.staff_id_txt = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.staff_data_grid = New System.Windows.Forms.DataGridView()
        Me.TabControl1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage1.SuspendLayout()
        CType(Me.staff_data_grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.MediumTurquoise
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.login_id_txt)
        Me.TabPage2.Controls.Add(Me.Label26)
        Me.TabPage2.Controls.Add(Me.overtime_cal_comb)
        Me.TabPage2.Controls.Add(Me.GroupBox2)
        Me.TabPage2.Controls.Add(Me.Label20)
        Me.TabPage2.Controls.Add(Me.date_of_birth)
        Me.TabPage2.Controls.Add(Me.Label19)
        Me.TabPage2.Controls.Add(Me.female_rad)
        Me.TabPage2.Controls.Add(Me.male_rad)
        Me.TabPage2.Controls.Add(Me.Label18)
        Me.TabPage2.Controls.Add(Me.designation_txt)
        Me.TabPage2.Controls.Add(Me.Label17)
        Me.TabPage2.Controls.Add(Me.joining_date)
        Me.TabPage2.Controls.Add(Me.Label16)
        Me.TabPage2.Controls.Add(Me.over_time_txt)
        Me.TabPage2.Controls.Add(Me.Label27)
        Me.TabPage2.Controls.Add(Me.auto_num_check)
        Me.TabPage2.Controls.Add(Me.transportation_txt)
        Me.TabPage2.Controls.Add(Me.Label25)
        Me.TabPage2.Controls.Add(Me.Food_allowance_txt)
        Me.TabPage2.Controls.Add(Me.Label24)
        Me.TabPage2.Controls.Add(Me.id3)
        Me.TabPage2.Controls.Add(Me.Label23)
        Me.TabPage2.Controls.Add(Me.id2)
        Me.TabPage2.Controls.Add(Me.Label22)
        Me.TabPage2.Controls.Add(Me.id1)
        Me.TabPage2.Controls.Add(Me.Label21)
        Me.TabPage2.Controls.Add(Me.commission_txt)
        Me.TabPage2.Controls.Add(Me.Label15)
        Me.TabPage2.Controls.Add(Me.HRA_txt)
        Me.TabPage2.Controls.Add(Me.Label14)
        Me.TabPage2.Controls.Add(Me.basic_salary_txt)
        Me.TabPage2.Controls.Add(Me.Label13)
        Me.TabPage2.Controls.Add(Me.GroupBox1)
        Me.TabPage2.Controls.Add(Me.Button1)
        Me.TabPage2.Controls.Add(Me.browsebtn)
        Me.TabPage2.Controls.Add(Me.state_txt)
        Me.TabPage2.Controls.Add(Me.email_txt)
        Me.TabPage2.Controls.Add(Me.mobile_txt)
        Me.TabPage2.Controls.Add(Me.country_txt)
        Me.TabPage2.Controls.Add(Me.district_txt)
        Me.TabPage2.Controls.Add(Me.po_txt)
        Me.TabPage2.Controls.Add(Me.place_txt)
        Me.TabPage2.Controls.Add(Me.Label10)
        Me.TabPage2.Controls.Add(Me.Label9)
        Me.TabPage2.Controls.Add(Me.Label7)
        Me.TabPage2.Controls.Add(Me.Label6)
        Me.TabPage2.Controls.Add(Me.Label5)
        Me.TabPage2.Controls.Add(Me.Label4)
        Me.TabPage2.Controls.Add(Me.Label3)
        Me.TabPage2.Controls.Add(Me.third_name_txt)
        Me.TabPage2.Controls.Add(Me.second_name_txt)
        Me.TabPage2.Controls.Add(Me.first_name_txt)
        Me.TabPage2.Controls.Add(Me.staff_id_txt)
        Me.TabPage2.Controls.Add(Me.Label12)
        Me.TabPage2.Controls.Add(Me.Label11)
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Controls.Add(Me.Label1)
        resources.ApplyResources(Me.TabPage2, "TabPage2")
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'login_id_txt
        '
        resources.ApplyResources(Me.login_id_txt, "login_id_txt")
        Me.login_id_txt.Name = "login_id_txt"
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.Name = "Label26"
        '
        'overtime_cal_comb
        '
        Me.overtime_cal_comb.FormattingEnabled = True
        Me.overtime_cal_comb.Items.AddRange(New Object() {resources.GetString("overtime_cal_comb.Items")})
        resources.ApplyResources(Me.overtime_cal_comb, "overtime_cal_comb")
        Me.overtime_cal_comb.Name = "overtime_cal_comb"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.exitbtn)
        Me.GroupBox2.Controls.Add(Me.deletebtn)
        Me.GroupBox2.Controls.Add(Me.clearbtn)
        Me.GroupBox2.Controls.Add(Me.savebtn)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'exitbtn
        '
        Me.exitbtn.BackColor = System.Drawing.Color.DarkTurquoise
        resources.ApplyResources(Me.exitbtn, "exitbtn")
        Me.exitbtn.Image = My.Resources.Resources.Users_Exit_icon
        Me.exitbtn.Name = "exitbtn"
        Me.exitbtn.UseVisualStyleBackColor = False
        '
        'deletebtn
        '
        Me.deletebtn.BackColor = System.Drawing.Color.DarkTurquoise
        resources.ApplyResources(Me.deletebtn, "deletebtn")
        Me.deletebtn.Image = My.Resources.Resources.delete1
        Me.deletebtn.Name = "deletebtn"
        Me.deletebtn.UseVisualStyleBackColor = False
        '
        'clearbtn
        '
        Me.clearbtn.BackColor = System.Drawing.Color.DarkTurquoise
        resources.ApplyResources(Me.clearbtn, "clearbtn")
        Me.clearbtn.Image = My.Resources.Resources.Refresh1
        Me.clearbtn.Name = "clearbtn"
        Me.clearbtn.UseVisualStyleBackColor = False
        '
        'savebtn
        '
        Me.savebtn.BackColor = System.Drawing.Color.DarkTurquoise
        resources.ApplyResources(Me.savebtn, "savebtn")
        Me.savebtn.Image = My.Resources.Resources.save10
        Me.savebtn.Name = "savebtn"
        Me.savebtn.UseVisualStyleBackColor = False
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        '
        'date_of_birth
        '
        Me.date_of_birth.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.date_of_birth, "date_of_birth")
        Me.date_of_birth.Name = "date_of_birth"
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        '
        'female_rad
        '
        resources.ApplyResources(Me.female_rad, "female_rad")
        Me.female_rad.Name = "female_rad"
        Me.female_rad.TabStop = True
        Me.female_rad.UseVisualStyleBackColor = True
        '
        'male_rad
        '
        resources.ApplyResources(Me.male_rad, "male_rad")
        Me.male_rad.Name = "male_rad"
        Me.male_rad.TabStop = True
        Me.male_rad.UseVisualStyleBackColor = True
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'designation_txt
        '
        Me.designation_txt.FormattingEnabled = True
        Me.designation_txt.Items.AddRange(New Object() {resources.GetString("designation_txt.Items"), resources.GetString("designation_txt.Items1"), resources.GetString("designation_txt.Items2"), resources.GetString("designation_txt.Items3"), resources.GetString("designation_txt.Items4"), resources.GetString("designation_txt.Items5"), resources.GetString("designation_txt.Items6"), resources.GetString("designation_txt.Items7")})
        resources.ApplyResources(Me.designation_txt, "designation_txt")
        Me.designation_txt.Name = "designation_txt"
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        '
        'joining_date
        '
        Me.joining_date.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.joining_date, "joining_date")
        Me.joining_date.Name = "joining_date"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'over_time_txt
        '
        resources.ApplyResources(Me.over_time_txt, "over_time_txt")
        Me.over_time_txt.Name = "over_time_txt"
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.Name = "Label27"
        '
        'auto_num_check
        '
        resources.ApplyResources(Me.auto_num_check, "auto_num_check")
        Me.auto_num_check.Checked = True
        Me.auto_num_check.CheckState = System.Windows.Forms.CheckState.Checked
        Me.auto_num_check.Name = "auto_num_check"
        Me.auto_num_check.UseVisualStyleBackColor = True
        '
        'transportation_txt
        '
        resources.ApplyResources(Me.transportation_txt, "transportation_txt")
        Me.transportation_txt.Name = "transportation_txt"
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.Name = "Label25"
        '
        'Food_allowance_txt
        '
        resources.ApplyResources(Me.Food_allowance_txt, "Food_allowance_txt")
        Me.Food_allowance_txt.Name = "Food_allowance_txt"
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.Name = "Label24"
        '
        'id3
        '
        resources.ApplyResources(Me.id3, "id3")
        Me.id3.Name = "id3"
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.Name = "Label23"
        '
        'id2
        '
        resources.ApplyResources(Me.id2, "id2")
        Me.id2.Name = "id2"
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.Name = "Label22"
        '
        'id1
        '
        resources.ApplyResources(Me.id1, "id1")
        Me.id1.Name = "id1"
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'commission_txt
        '
        resources.ApplyResources(Me.commission_txt, "commission_txt")
        Me.commission_txt.Name = "commission_txt"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'HRA_txt
        '
        resources.ApplyResources(Me.HRA_txt, "HRA_txt")
        Me.HRA_txt.Name = "HRA_txt"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'basic_salary_txt
        '
        resources.ApplyResources(Me.basic_salary_txt, "basic_salary_txt")
        Me.basic_salary_txt.Name = "basic_salary_txt"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'PictureBox1
        '
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.DarkTurquoise
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'browsebtn
        '
        Me.browsebtn.BackColor = System.Drawing.Color.DarkTurquoise
        resources.ApplyResources(Me.browsebtn, "browsebtn")
        Me.browsebtn.Name = "browsebtn"
        Me.browsebtn.UseVisualStyleBackColor = False
        '
        'state_txt
        '
        Me.state_txt.FormattingEnabled = True
        resources.ApplyResources(Me.state_txt, "state_txt")
        Me.state_txt.Name = "state_txt"
        '
        'email_txt
        '
        resources.ApplyResources(Me.email_txt, "email_txt")
        Me.email_txt.Name = "email_txt"
        '
        'mobile_txt
        '
        resources.ApplyResources(Me.mobile_txt, "mobile_txt")
        Me.mobile_txt.Name = "mobile_txt"
        '
        'country_txt
        '
        resources.ApplyResources(Me.country_txt, "country_txt")
        Me.country_txt.Name = "country_txt"
        '
        'district_txt
        '
        resources.ApplyResources(Me.district_txt, "district_txt")
        Me.district_txt.Name = "district_txt"
        '
        'po_txt
        '
        resources.ApplyResources(Me.po_txt, "po_txt")
        Me.po_txt.Name = "po_txt"
        '
        'place_txt
        '
        resources.ApplyResources(Me.place_txt, "place_txt")
        Me.place_txt.Name = "place_txt"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'third_name_txt
        '
        resources.ApplyResources(Me.third_name_txt, "third_name_txt")
        Me.third_name_txt.Name = "third_name_txt"
        '
        'second_name_txt
        '
        resources.ApplyResources(Me.second_name_txt, "second_name_txt")
        Me.second_name_txt.Name = "second_name_txt"
        '
        'first_name_txt
        '
        resources.ApplyResources(Me.first_name_txt, "first_name_txt")
        Me.first_name_txt.Name = "first_name_txt"
        '
        'staff_id_txt
        '
        resources.ApplyResources(Me.staff_id_txt, "staff_id_txt")
        Me.staff_id_txt.Name = "staff_id_txt"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.staff_data_grid)
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'staff_data_grid
        '
        Me.staff_data_grid.AllowUserToAddRows = False
        Me.staff_data_grid.AllowUserToDeleteRows = False
        Me.staff_data_grid.AllowUserToResizeColumns = False
        Me.staff_data_grid.AllowUserToResizeRows = False
        resources.ApplyResources(Me.staff_data_grid, "staff_data_grid")
        Me.staff_data_grid.BackgroundColor = System.Drawing.Color.AntiqueWhite
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Tahoma", 8.0!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.staff_data_grid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.staff_data_grid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 8.0!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.staff_data_grid.DefaultCellStyle = DataGridViewCellStyle2
        Me.staff_data_grid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.staff_data_grid.Name = "staff_data_grid"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Tahoma", 8.0!)
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.staff_data_grid.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.staff_data_grid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'staff_master
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Honeydew
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Label8)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "staff_master"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage1.ResumeLayout(False)
        CType(Me.staff_data_grid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Label8 As Label
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents overtime_cal_comb As ComboBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents exitbtn As Button
    Friend WithEvents deletebtn As Button
    Friend WithEvents clearbtn As Button
    Friend WithEvents savebtn As Button
    Friend WithEvents Label20 As Label
    Friend WithEvents date_of_birth As DateTimePicker
    Friend WithEvents Label19 As Label
    Friend WithEvents female_rad As RadioButton
    Friend WithEvents male_rad As RadioButton
    Friend WithEvents Label18 As Label
    Friend WithEvents designation_txt As ComboBox
    Friend WithEvents Label17 As Label
    Friend WithEvents joining_date As DateTimePicker
    Friend WithEvents Label16 As Label
    Friend WithEvents over_time_txt As TextBox
    Friend WithEvents Label27 As Label
    Friend WithEvents auto_num_check As CheckBox
    Friend WithEvents transportation_txt As TextBox
    Friend WithEvents Label25 As Label
    Friend WithEvents Food_allowance_txt As TextBox
    Friend WithEvents Label24 As Label
    Friend WithEvents id3 As TextBox
    Friend WithEvents Label23 As Label
    Friend WithEvents id2 As TextBox
    Friend WithEvents Label22 As Label
    Friend WithEvents id1 As TextBox
    Friend WithEvents Label21 As Label
    Friend WithEvents commission_txt As TextBox
    Friend WithEvents Label15 As Label
    Friend WithEvents HRA_txt As TextBox
    Friend WithEvents Label14 As Label
    Friend WithEvents basic_salary_txt As TextBox
    Friend WithEvents Label13 As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Button1 As Button
    Friend WithEvents browsebtn As Button
    Friend WithEvents state_txt As ComboBox
    Friend WithEvents email_txt As TextBox
    Friend WithEvents mobile_txt As TextBox
    Friend WithEvents country_txt As TextBox
    Friend WithEvents district_txt As TextBox
    Friend WithEvents po_txt As TextBox
    Friend WithEvents place_txt As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents third_name_txt As TextBox
    Friend WithEvents second_name_txt As TextBox
    Friend WithEvents first_name_txt As TextBox
    Friend WithEvents staff_id_txt As TextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents staff_data_grid As DataGridView
    Friend WithEvents login_id_txt As TextBox
    Friend WithEvents Label26 As Label
End Class
