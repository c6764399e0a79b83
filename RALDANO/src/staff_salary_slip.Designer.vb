Partial Class staff_salary_slip
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(staff_salary_slip))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.DataGridView2 = New System.Windows.Forms.DataGridView()
        Me.currency_comb = New System.Windows.Forms.ComboBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.id_renewal_txt1 = New System.Windows.Forms.TextBox()
        Me.medical_txt1 = New System.Windows.Forms.TextBox()
        Me.misc_txt1 = New System.Windows.Forms.TextBox()
        Me.advance_txt1 = New System.Windows.Forms.TextBox()
        Me.insurance_txt1 = New System.Windows.Forms.TextBox()
        Me.loan_txt1 = New System.Windows.Forms.TextBox()
        Me.id_renewal_txt = New System.Windows.Forms.TextBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.medical_txt = New System.Windows.Forms.TextBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.total_deduct_txt = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.salary_deduct_txt = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.total_days_txt = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.worked_days_txt = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.leave_taken_txt = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.misc_txt = New System.Windows.Forms.TextBox()
        Me.advance_txt = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.insurance_txt = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.loan_txt = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.history_btn = New System.Windows.Forms.Button()
        Me.exitbtn = New System.Windows.Forms.Button()
        Me.deletebtn = New System.Windows.Forms.Button()
        Me.clearbtn = New System.Windows.Forms.Button()
        Me.savebtn = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.commision_amt_txt1 = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.total_profit_txt = New System.Windows.Forms.TextBox()
        Me.comm_percent_txt = New System.Windows.Forms.TextBox()
        Me.total_salary_txt = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.net_salary_txt = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.old_balace_txt = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.overtime_amt_txt = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.over_time_rate_txt = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.overtime_hours_txt = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.commision_amt_txt = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.transport_A_txt = New System.Windows.Forms.TextBox()
        Me.food_A_txt = New System.Windows.Forms.TextBox()
        Me.hra_txt = New System.Windows.Forms.TextBox()
        Me.basic_salary_txt = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.display_name_comp = New System.Windows.Forms.ComboBox()
        Me.staff_name_comb = New System.Windows.Forms.ComboBox()
        Me.date_picker = New System.Windows.Forms.DateTimePicker()
        Me.receipt_no_txt = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.salary_month_picker = New System.Windows.Forms.DateTimePicker()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.staff_id_txt = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.acc_type_comb = New System.Windows.Forms.ComboBox()
        Me.online_trx_no = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.payment_type = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.narration_txt = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.chq_no = New System.Windows.Forms.TextBox()
        Me.chq_date = New System.Windows.Forms.DateTimePicker()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.bank_name = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ref = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.balance_amt_txt = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.paid_amt_txt = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.acc_type_comb1 = New System.Windows.Forms.ComboBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.to_month = New System.Windows.Forms.DateTimePicker()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.from_month = New System.Windows.Forms.DateTimePicker()
        Me.hist_btn = New System.Windows.Forms.Button()
        Me.staff_name_comb1 = New System.Windows.Forms.ComboBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column19 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column21 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column17 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column18 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column20 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.BackColor = System.Drawing.Color.MediumTurquoise
        Me.Label5.Name = "Label5"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPage1.Controls.Add(Me.DataGridView2)
        Me.TabPage1.Controls.Add(Me.currency_comb)
        Me.TabPage1.Controls.Add(Me.Panel4)
        Me.TabPage1.Controls.Add(Me.Panel3)
        Me.TabPage1.Controls.Add(Me.Panel2)
        Me.TabPage1.Controls.Add(Me.Panel1)
        Me.TabPage1.Controls.Add(Me.balance_amt_txt)
        Me.TabPage1.Controls.Add(Me.Label12)
        Me.TabPage1.Controls.Add(Me.paid_amt_txt)
        Me.TabPage1.Controls.Add(Me.Label25)
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'DataGridView2
        '
        Me.DataGridView2.AllowUserToAddRows = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView2.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView2.DefaultCellStyle = DataGridViewCellStyle2
        resources.ApplyResources(Me.DataGridView2, "DataGridView2")
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.ReadOnly = True
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView2.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridView2.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'currency_comb
        '
        Me.currency_comb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.currency_comb.FormattingEnabled = True
        Me.currency_comb.Items.AddRange(New Object() {resources.GetString("currency_comb.Items")})
        resources.ApplyResources(Me.currency_comb, "currency_comb")
        Me.currency_comb.Name = "currency_comb"
        '
        'Panel4
        '
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.id_renewal_txt1)
        Me.Panel4.Controls.Add(Me.medical_txt1)
        Me.Panel4.Controls.Add(Me.misc_txt1)
        Me.Panel4.Controls.Add(Me.advance_txt1)
        Me.Panel4.Controls.Add(Me.insurance_txt1)
        Me.Panel4.Controls.Add(Me.loan_txt1)
        Me.Panel4.Controls.Add(Me.id_renewal_txt)
        Me.Panel4.Controls.Add(Me.Label42)
        Me.Panel4.Controls.Add(Me.medical_txt)
        Me.Panel4.Controls.Add(Me.Label41)
        Me.Panel4.Controls.Add(Me.total_deduct_txt)
        Me.Panel4.Controls.Add(Me.Label40)
        Me.Panel4.Controls.Add(Me.Label39)
        Me.Panel4.Controls.Add(Me.salary_deduct_txt)
        Me.Panel4.Controls.Add(Me.Label32)
        Me.Panel4.Controls.Add(Me.total_days_txt)
        Me.Panel4.Controls.Add(Me.Label22)
        Me.Panel4.Controls.Add(Me.worked_days_txt)
        Me.Panel4.Controls.Add(Me.Label26)
        Me.Panel4.Controls.Add(Me.leave_taken_txt)
        Me.Panel4.Controls.Add(Me.Label27)
        Me.Panel4.Controls.Add(Me.misc_txt)
        Me.Panel4.Controls.Add(Me.advance_txt)
        Me.Panel4.Controls.Add(Me.Label38)
        Me.Panel4.Controls.Add(Me.insurance_txt)
        Me.Panel4.Controls.Add(Me.Label37)
        Me.Panel4.Controls.Add(Me.loan_txt)
        Me.Panel4.Controls.Add(Me.Label36)
        Me.Panel4.Controls.Add(Me.Label35)
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.Name = "Panel4"
        '
        'id_renewal_txt1
        '
        Me.id_renewal_txt1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.id_renewal_txt1, "id_renewal_txt1")
        Me.id_renewal_txt1.Name = "id_renewal_txt1"
        '
        'medical_txt1
        '
        Me.medical_txt1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.medical_txt1, "medical_txt1")
        Me.medical_txt1.Name = "medical_txt1"
        '
        'misc_txt1
        '
        Me.misc_txt1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.misc_txt1, "misc_txt1")
        Me.misc_txt1.Name = "misc_txt1"
        '
        'advance_txt1
        '
        Me.advance_txt1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.advance_txt1, "advance_txt1")
        Me.advance_txt1.Name = "advance_txt1"
        '
        'insurance_txt1
        '
        Me.insurance_txt1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.insurance_txt1, "insurance_txt1")
        Me.insurance_txt1.Name = "insurance_txt1"
        '
        'loan_txt1
        '
        Me.loan_txt1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.loan_txt1, "loan_txt1")
        Me.loan_txt1.Name = "loan_txt1"
        '
        'id_renewal_txt
        '
        Me.id_renewal_txt.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.id_renewal_txt, "id_renewal_txt")
        Me.id_renewal_txt.Name = "id_renewal_txt"
        '
        'Label42
        '
        resources.ApplyResources(Me.Label42, "Label42")
        Me.Label42.Name = "Label42"
        '
        'medical_txt
        '
        Me.medical_txt.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.medical_txt, "medical_txt")
        Me.medical_txt.Name = "medical_txt"
        '
        'Label41
        '
        resources.ApplyResources(Me.Label41, "Label41")
        Me.Label41.Name = "Label41"
        '
        'total_deduct_txt
        '
        Me.total_deduct_txt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.total_deduct_txt, "total_deduct_txt")
        Me.total_deduct_txt.Name = "total_deduct_txt"
        '
        'Label40
        '
        resources.ApplyResources(Me.Label40, "Label40")
        Me.Label40.Name = "Label40"
        '
        'Label39
        '
        resources.ApplyResources(Me.Label39, "Label39")
        Me.Label39.BackColor = System.Drawing.Color.MediumTurquoise
        Me.Label39.Name = "Label39"
        '
        'salary_deduct_txt
        '
        Me.salary_deduct_txt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.salary_deduct_txt, "salary_deduct_txt")
        Me.salary_deduct_txt.Name = "salary_deduct_txt"
        Me.salary_deduct_txt.ReadOnly = True
        '
        'Label32
        '
        resources.ApplyResources(Me.Label32, "Label32")
        Me.Label32.Name = "Label32"
        '
        'total_days_txt
        '
        Me.total_days_txt.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.total_days_txt, "total_days_txt")
        Me.total_days_txt.Name = "total_days_txt"
        Me.total_days_txt.ReadOnly = True
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.Name = "Label22"
        '
        'worked_days_txt
        '
        Me.worked_days_txt.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.worked_days_txt, "worked_days_txt")
        Me.worked_days_txt.Name = "worked_days_txt"
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.Name = "Label26"
        '
        'leave_taken_txt
        '
        Me.leave_taken_txt.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.leave_taken_txt, "leave_taken_txt")
        Me.leave_taken_txt.Name = "leave_taken_txt"
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.Name = "Label27"
        '
        'misc_txt
        '
        Me.misc_txt.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.misc_txt, "misc_txt")
        Me.misc_txt.Name = "misc_txt"
        '
        'advance_txt
        '
        Me.advance_txt.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.advance_txt, "advance_txt")
        Me.advance_txt.Name = "advance_txt"
        '
        'Label38
        '
        resources.ApplyResources(Me.Label38, "Label38")
        Me.Label38.Name = "Label38"
        '
        'insurance_txt
        '
        Me.insurance_txt.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.insurance_txt, "insurance_txt")
        Me.insurance_txt.Name = "insurance_txt"
        '
        'Label37
        '
        resources.ApplyResources(Me.Label37, "Label37")
        Me.Label37.Name = "Label37"
        '
        'loan_txt
        '
        Me.loan_txt.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.loan_txt, "loan_txt")
        Me.loan_txt.Name = "loan_txt"
        '
        'Label36
        '
        resources.ApplyResources(Me.Label36, "Label36")
        Me.Label36.Name = "Label36"
        '
        'Label35
        '
        resources.ApplyResources(Me.Label35, "Label35")
        Me.Label35.Name = "Label35"
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.history_btn)
        Me.Panel3.Controls.Add(Me.exitbtn)
        Me.Panel3.Controls.Add(Me.deletebtn)
        Me.Panel3.Controls.Add(Me.clearbtn)
        Me.Panel3.Controls.Add(Me.savebtn)
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        '
        'history_btn
        '
        Me.history_btn.BackColor = System.Drawing.Color.MediumTurquoise
        resources.ApplyResources(Me.history_btn, "history_btn")
        Me.history_btn.Image = My.Resources.Resources.history_1
        Me.history_btn.Name = "history_btn"
        Me.history_btn.UseVisualStyleBackColor = False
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
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.Label43)
        Me.Panel2.Controls.Add(Me.commision_amt_txt1)
        Me.Panel2.Controls.Add(Me.Label14)
        Me.Panel2.Controls.Add(Me.total_profit_txt)
        Me.Panel2.Controls.Add(Me.comm_percent_txt)
        Me.Panel2.Controls.Add(Me.total_salary_txt)
        Me.Panel2.Controls.Add(Me.Label20)
        Me.Panel2.Controls.Add(Me.Label34)
        Me.Panel2.Controls.Add(Me.net_salary_txt)
        Me.Panel2.Controls.Add(Me.Label33)
        Me.Panel2.Controls.Add(Me.old_balace_txt)
        Me.Panel2.Controls.Add(Me.Label31)
        Me.Panel2.Controls.Add(Me.overtime_amt_txt)
        Me.Panel2.Controls.Add(Me.Label30)
        Me.Panel2.Controls.Add(Me.over_time_rate_txt)
        Me.Panel2.Controls.Add(Me.Label29)
        Me.Panel2.Controls.Add(Me.overtime_hours_txt)
        Me.Panel2.Controls.Add(Me.Label28)
        Me.Panel2.Controls.Add(Me.commision_amt_txt)
        Me.Panel2.Controls.Add(Me.Label24)
        Me.Panel2.Controls.Add(Me.transport_A_txt)
        Me.Panel2.Controls.Add(Me.food_A_txt)
        Me.Panel2.Controls.Add(Me.hra_txt)
        Me.Panel2.Controls.Add(Me.basic_salary_txt)
        Me.Panel2.Controls.Add(Me.Label19)
        Me.Panel2.Controls.Add(Me.Label18)
        Me.Panel2.Controls.Add(Me.Label13)
        Me.Panel2.Controls.Add(Me.Label4)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'Label43
        '
        resources.ApplyResources(Me.Label43, "Label43")
        Me.Label43.Name = "Label43"
        '
        'commision_amt_txt1
        '
        Me.commision_amt_txt1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.commision_amt_txt1, "commision_amt_txt1")
        Me.commision_amt_txt1.Name = "commision_amt_txt1"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'total_profit_txt
        '
        Me.total_profit_txt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.total_profit_txt, "total_profit_txt")
        Me.total_profit_txt.Name = "total_profit_txt"
        '
        'comm_percent_txt
        '
        Me.comm_percent_txt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.comm_percent_txt, "comm_percent_txt")
        Me.comm_percent_txt.Name = "comm_percent_txt"
        '
        'total_salary_txt
        '
        Me.total_salary_txt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.total_salary_txt, "total_salary_txt")
        Me.total_salary_txt.Name = "total_salary_txt"
        Me.total_salary_txt.ReadOnly = True
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        '
        'Label34
        '
        resources.ApplyResources(Me.Label34, "Label34")
        Me.Label34.BackColor = System.Drawing.Color.MediumTurquoise
        Me.Label34.Name = "Label34"
        '
        'net_salary_txt
        '
        Me.net_salary_txt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.net_salary_txt, "net_salary_txt")
        Me.net_salary_txt.Name = "net_salary_txt"
        Me.net_salary_txt.ReadOnly = True
        '
        'Label33
        '
        resources.ApplyResources(Me.Label33, "Label33")
        Me.Label33.Name = "Label33"
        '
        'old_balace_txt
        '
        Me.old_balace_txt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.old_balace_txt, "old_balace_txt")
        Me.old_balace_txt.Name = "old_balace_txt"
        Me.old_balace_txt.ReadOnly = True
        '
        'Label31
        '
        resources.ApplyResources(Me.Label31, "Label31")
        Me.Label31.Name = "Label31"
        '
        'overtime_amt_txt
        '
        Me.overtime_amt_txt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.overtime_amt_txt, "overtime_amt_txt")
        Me.overtime_amt_txt.Name = "overtime_amt_txt"
        Me.overtime_amt_txt.ReadOnly = True
        '
        'Label30
        '
        resources.ApplyResources(Me.Label30, "Label30")
        Me.Label30.Name = "Label30"
        '
        'over_time_rate_txt
        '
        Me.over_time_rate_txt.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.over_time_rate_txt, "over_time_rate_txt")
        Me.over_time_rate_txt.Name = "over_time_rate_txt"
        Me.over_time_rate_txt.ReadOnly = True
        '
        'Label29
        '
        resources.ApplyResources(Me.Label29, "Label29")
        Me.Label29.Name = "Label29"
        '
        'overtime_hours_txt
        '
        Me.overtime_hours_txt.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.overtime_hours_txt, "overtime_hours_txt")
        Me.overtime_hours_txt.Name = "overtime_hours_txt"
        '
        'Label28
        '
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.Name = "Label28"
        '
        'commision_amt_txt
        '
        Me.commision_amt_txt.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.commision_amt_txt, "commision_amt_txt")
        Me.commision_amt_txt.Name = "commision_amt_txt"
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.Name = "Label24"
        '
        'transport_A_txt
        '
        Me.transport_A_txt.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.transport_A_txt, "transport_A_txt")
        Me.transport_A_txt.Name = "transport_A_txt"
        '
        'food_A_txt
        '
        Me.food_A_txt.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.food_A_txt, "food_A_txt")
        Me.food_A_txt.Name = "food_A_txt"
        '
        'hra_txt
        '
        Me.hra_txt.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.hra_txt, "hra_txt")
        Me.hra_txt.Name = "hra_txt"
        '
        'basic_salary_txt
        '
        Me.basic_salary_txt.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.basic_salary_txt, "basic_salary_txt")
        Me.basic_salary_txt.Name = "basic_salary_txt"
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Label47)
        Me.Panel1.Controls.Add(Me.display_name_comp)
        Me.Panel1.Controls.Add(Me.staff_name_comb)
        Me.Panel1.Controls.Add(Me.date_picker)
        Me.Panel1.Controls.Add(Me.receipt_no_txt)
        Me.Panel1.Controls.Add(Me.Label21)
        Me.Panel1.Controls.Add(Me.salary_month_picker)
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Controls.Add(Me.staff_id_txt)
        Me.Panel1.Controls.Add(Me.Label16)
        Me.Panel1.Controls.Add(Me.acc_type_comb)
        Me.Panel1.Controls.Add(Me.online_trx_no)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Controls.Add(Me.payment_type)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.narration_txt)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.chq_no)
        Me.Panel1.Controls.Add(Me.chq_date)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.bank_name)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.ref)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label2)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'Label47
        '
        resources.ApplyResources(Me.Label47, "Label47")
        Me.Label47.Name = "Label47"
        '
        'display_name_comp
        '
        resources.ApplyResources(Me.display_name_comp, "display_name_comp")
        Me.display_name_comp.FormattingEnabled = True
        Me.display_name_comp.Name = "display_name_comp"
        '
        'staff_name_comb
        '
        Me.staff_name_comb.FormattingEnabled = True
        resources.ApplyResources(Me.staff_name_comb, "staff_name_comb")
        Me.staff_name_comb.Name = "staff_name_comb"
        '
        'date_picker
        '
        Me.date_picker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        resources.ApplyResources(Me.date_picker, "date_picker")
        Me.date_picker.Name = "date_picker"
        '
        'receipt_no_txt
        '
        resources.ApplyResources(Me.receipt_no_txt, "receipt_no_txt")
        Me.receipt_no_txt.Name = "receipt_no_txt"
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'salary_month_picker
        '
        resources.ApplyResources(Me.salary_month_picker, "salary_month_picker")
        Me.salary_month_picker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.salary_month_picker.Name = "salary_month_picker"
        Me.salary_month_picker.ShowUpDown = True
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        '
        'staff_id_txt
        '
        resources.ApplyResources(Me.staff_id_txt, "staff_id_txt")
        Me.staff_id_txt.Name = "staff_id_txt"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'acc_type_comb
        '
        Me.acc_type_comb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.acc_type_comb.FormattingEnabled = True
        Me.acc_type_comb.Items.AddRange(New Object() {resources.GetString("acc_type_comb.Items"), resources.GetString("acc_type_comb.Items1"), resources.GetString("acc_type_comb.Items2"), resources.GetString("acc_type_comb.Items3"), resources.GetString("acc_type_comb.Items4"), resources.GetString("acc_type_comb.Items5"), resources.GetString("acc_type_comb.Items6"), resources.GetString("acc_type_comb.Items7")})
        resources.ApplyResources(Me.acc_type_comb, "acc_type_comb")
        Me.acc_type_comb.Name = "acc_type_comb"
        '
        'online_trx_no
        '
        Me.online_trx_no.BackColor = System.Drawing.SystemColors.Window
        resources.ApplyResources(Me.online_trx_no, "online_trx_no")
        Me.online_trx_no.Name = "online_trx_no"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'payment_type
        '
        Me.payment_type.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.payment_type.FormattingEnabled = True
        Me.payment_type.Items.AddRange(New Object() {resources.GetString("payment_type.Items"), resources.GetString("payment_type.Items1"), resources.GetString("payment_type.Items2"), resources.GetString("payment_type.Items3"), resources.GetString("payment_type.Items4"), resources.GetString("payment_type.Items5")})
        resources.ApplyResources(Me.payment_type, "payment_type")
        Me.payment_type.Name = "payment_type"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'narration_txt
        '
        resources.ApplyResources(Me.narration_txt, "narration_txt")
        Me.narration_txt.Name = "narration_txt"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'chq_no
        '
        Me.chq_no.BackColor = System.Drawing.SystemColors.Window
        resources.ApplyResources(Me.chq_no, "chq_no")
        Me.chq_no.Name = "chq_no"
        '
        'chq_date
        '
        Me.chq_date.Checked = False
        resources.ApplyResources(Me.chq_date, "chq_date")
        Me.chq_date.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.chq_date.Name = "chq_date"
        Me.chq_date.ShowCheckBox = True
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'bank_name
        '
        Me.bank_name.BackColor = System.Drawing.SystemColors.Window
        resources.ApplyResources(Me.bank_name, "bank_name")
        Me.bank_name.FormattingEnabled = True
        Me.bank_name.Name = "bank_name"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'ref
        '
        resources.ApplyResources(Me.ref, "ref")
        Me.ref.Name = "ref"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'balance_amt_txt
        '
        Me.balance_amt_txt.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.balance_amt_txt, "balance_amt_txt")
        Me.balance_amt_txt.Name = "balance_amt_txt"
        Me.balance_amt_txt.ReadOnly = True
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'paid_amt_txt
        '
        Me.paid_amt_txt.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.paid_amt_txt, "paid_amt_txt")
        Me.paid_amt_txt.Name = "paid_amt_txt"
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.Name = "Label25"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.acc_type_comb1)
        Me.TabPage2.Controls.Add(Me.Label46)
        Me.TabPage2.Controls.Add(Me.Label23)
        Me.TabPage2.Controls.Add(Me.to_month)
        Me.TabPage2.Controls.Add(Me.Label44)
        Me.TabPage2.Controls.Add(Me.from_month)
        Me.TabPage2.Controls.Add(Me.hist_btn)
        Me.TabPage2.Controls.Add(Me.staff_name_comb1)
        Me.TabPage2.Controls.Add(Me.Label45)
        Me.TabPage2.Controls.Add(Me.DataGridView1)
        resources.ApplyResources(Me.TabPage2, "TabPage2")
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'acc_type_comb1
        '
        Me.acc_type_comb1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.acc_type_comb1.FormattingEnabled = True
        Me.acc_type_comb1.Items.AddRange(New Object() {resources.GetString("acc_type_comb1.Items"), resources.GetString("acc_type_comb1.Items1"), resources.GetString("acc_type_comb1.Items2"), resources.GetString("acc_type_comb1.Items3"), resources.GetString("acc_type_comb1.Items4"), resources.GetString("acc_type_comb1.Items5"), resources.GetString("acc_type_comb1.Items6"), resources.GetString("acc_type_comb1.Items7"), resources.GetString("acc_type_comb1.Items8")})
        resources.ApplyResources(Me.acc_type_comb1, "acc_type_comb1")
        Me.acc_type_comb1.Name = "acc_type_comb1"
        '
        'Label46
        '
        resources.ApplyResources(Me.Label46, "Label46")
        Me.Label46.Name = "Label46"
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.Name = "Label23"
        '
        'to_month
        '
        Me.to_month.Checked = False
        Me.to_month.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        resources.ApplyResources(Me.to_month, "to_month")
        Me.to_month.Name = "to_month"
        Me.to_month.ShowCheckBox = True
        Me.to_month.ShowUpDown = True
        '
        'Label44
        '
        resources.ApplyResources(Me.Label44, "Label44")
        Me.Label44.Name = "Label44"
        '
        'from_month
        '
        Me.from_month.Checked = False
        Me.from_month.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        resources.ApplyResources(Me.from_month, "from_month")
        Me.from_month.Name = "from_month"
        Me.from_month.ShowCheckBox = True
        Me.from_month.ShowUpDown = True
        '
        'hist_btn
        '
        Me.hist_btn.BackColor = System.Drawing.Color.MediumTurquoise
        resources.ApplyResources(Me.hist_btn, "hist_btn")
        Me.hist_btn.Name = "hist_btn"
        Me.hist_btn.UseVisualStyleBackColor = False
        '
        'staff_name_comb1
        '
        Me.staff_name_comb1.FormattingEnabled = True
        resources.ApplyResources(Me.staff_name_comb1, "staff_name_comb1")
        Me.staff_name_comb1.Name = "staff_name_comb1"
        '
        'Label45
        '
        resources.ApplyResources(Me.Label45, "Label45")
        Me.Label45.Name = "Label45"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridView1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle4
        resources.ApplyResources(Me.DataGridView1, "DataGridView1")
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.Honeydew
        Me.DataGridView1.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.ActiveCaption
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.Red
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column19, Me.Column21, Me.Column2, Me.Column3, Me.Column4, Me.Column5, Me.Column9, Me.Column6, Me.Column7, Me.Column8, Me.Column10, Me.Column11, Me.Column12, Me.Column13, Me.Column14, Me.Column15, Me.Column16, Me.Column17, Me.Column18, Me.Column20})
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1.DefaultCellStyle = DataGridViewCellStyle6
        Me.DataGridView1.GridColor = System.Drawing.Color.Red
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.Color.Red
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.RowHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'Column1
        '
        resources.ApplyResources(Me.Column1, "Column1")
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        '
        'Column19
        '
        resources.ApplyResources(Me.Column19, "Column19")
        Me.Column19.Name = "Column19"
        Me.Column19.ReadOnly = True
        '
        'Column21
        '
        resources.ApplyResources(Me.Column21, "Column21")
        Me.Column21.Name = "Column21"
        Me.Column21.ReadOnly = True
        '
        'Column2
        '
        resources.ApplyResources(Me.Column2, "Column2")
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        '
        'Column3
        '
        resources.ApplyResources(Me.Column3, "Column3")
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        '
        'Column4
        '
        resources.ApplyResources(Me.Column4, "Column4")
        Me.Column4.Name = "Column4"
        Me.Column4.ReadOnly = True
        '
        'Column5
        '
        resources.ApplyResources(Me.Column5, "Column5")
        Me.Column5.Name = "Column5"
        Me.Column5.ReadOnly = True
        '
        'Column9
        '
        resources.ApplyResources(Me.Column9, "Column9")
        Me.Column9.Name = "Column9"
        Me.Column9.ReadOnly = True
        '
        'Column6
        '
        resources.ApplyResources(Me.Column6, "Column6")
        Me.Column6.Name = "Column6"
        Me.Column6.ReadOnly = True
        '
        'Column7
        '
        resources.ApplyResources(Me.Column7, "Column7")
        Me.Column7.Name = "Column7"
        Me.Column7.ReadOnly = True
        '
        'Column8
        '
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.DarkTurquoise
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.Color.DarkTurquoise
        Me.Column8.DefaultCellStyle = DataGridViewCellStyle8
        resources.ApplyResources(Me.Column8, "Column8")
        Me.Column8.Name = "Column8"
        Me.Column8.ReadOnly = True
        '
        'Column10
        '
        resources.ApplyResources(Me.Column10, "Column10")
        Me.Column10.Name = "Column10"
        Me.Column10.ReadOnly = True
        '
        'Column11
        '
        resources.ApplyResources(Me.Column11, "Column11")
        Me.Column11.Name = "Column11"
        Me.Column11.ReadOnly = True
        '
        'Column12
        '
        resources.ApplyResources(Me.Column12, "Column12")
        Me.Column12.Name = "Column12"
        Me.Column12.ReadOnly = True
        '
        'Column13
        '
        resources.ApplyResources(Me.Column13, "Column13")
        Me.Column13.Name = "Column13"
        Me.Column13.ReadOnly = True
        '
        'Column14
        '
        resources.ApplyResources(Me.Column14, "Column14")
        Me.Column14.Name = "Column14"
        Me.Column14.ReadOnly = True
        '
        'Column15
        '
        resources.ApplyResources(Me.Column15, "Column15")
        Me.Column15.Name = "Column15"
        Me.Column15.ReadOnly = True
        '
        'Column16
        '
        resources.ApplyResources(Me.Column16, "Column16")
        Me.Column16.Name = "Column16"
        Me.Column16.ReadOnly = True
        '
        'Column17
        '
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.DarkTurquoise
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.Color.DarkTurquoise
        Me.Column17.DefaultCellStyle = DataGridViewCellStyle9
        resources.ApplyResources(Me.Column17, "Column17")
        Me.Column17.Name = "Column17"
        Me.Column17.ReadOnly = True
        '
        'Column18
        '
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.DarkTurquoise
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.Color.DarkTurquoise
        Me.Column18.DefaultCellStyle = DataGridViewCellStyle10
        resources.ApplyResources(Me.Column18, "Column18")
        Me.Column18.Name = "Column18"
        Me.Column18.ReadOnly = True
        '
        'Column20
        '
        DataGridViewCellStyle11.BackColor = System.Drawing.Color.DarkTurquoise
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.Color.DarkTurquoise
        Me.Column20.DefaultCellStyle = DataGridViewCellStyle11
        resources.ApplyResources(Me.Column20, "Column20")
        Me.Column20.Name = "Column20"
        Me.Column20.ReadOnly = True
        '
        'staff_salary_slip
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.MintCream
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Label5)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "staff_salary_slip"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
